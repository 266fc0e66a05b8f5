/*
 * Loads a small XML document into the tdsTitleAuth typed dataset and checks that titleauthor
 * elements nested inside an authors element become that author's child rows, returned by
 * GettitleauthorRows.
 */
using System.IO;
using prjDataViewer;
using Xunit;

public class TitleAuthTests
{
    [Fact]
    public void ReadXmlGivesEachAuthorItsNestedTitles()
    {
        const string xml = @"<TitlesbyAuthor>
  <authors><au_id>1</au_id><au_lname>Green</au_lname><au_fname>Marjorie</au_fname><contract>true</contract>
    <titleauthor><au_id>1</au_id><title_id>BU1032</title_id><title>Busy Executive</title></titleauthor>
    <titleauthor><au_id>1</au_id><title_id>BU2075</title_id><title>You Can Combat</title></titleauthor>
  </authors>
  <authors><au_id>2</au_id><au_lname>White</au_lname><au_fname>Johnson</au_fname><contract>false</contract></authors>
</TitlesbyAuthor>";
        var ds = new tdsTitleAuth();
        ds.ReadXml(new StringReader(xml));

        Assert.Equal(2, ds.authors.Count);
        tdsTitleAuth.titleauthorRow[] titles = ds.authors[0].GettitleauthorRows();
        // The expected order of the child rows is document order, so BU1032 comes before BU2075.
        Assert.Equal(new[] { "BU1032", "BU2075" }, new[] { titles[0].title_id, titles[1].title_id });
        Assert.Equal("Busy Executive", titles[0].title);
        // An author with no nested titleauthor elements gets an empty array rather than null.
        Assert.Empty(ds.authors[1].GettitleauthorRows());
    }
}
