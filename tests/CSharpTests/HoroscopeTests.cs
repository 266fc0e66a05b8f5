/*
 * Drives the horoscope web form through a WebSession by posting form fields and reading the
 * returned HTML to see which controls render and what text they hold. Each test opens its own
 * session and posts in order, so every post acts on the page the previous one produced.
 */
using System.Text.RegularExpressions;
using Xunit;

public class HoroscopeTests
{
    const string Page = "http://localhost/MobileHoroscope/MobileWebForm1.aspx";

    /// <summary>
    /// Returns the trimmed text of the div with exactly this id. The match stops at the first
    /// '&lt;', and a page without that div gives an empty string.
    /// </summary>
    static string Div(WebSession browser, string id)
    {
        return Regex.Match(browser.Page, "<div id=\"" + id + "\">\\s*([^<]*?)\\s*</div>").Groups[1].Value;
    }

    [Fact]
    public void ASignGivesItsHoroscopeAndBackReturnsToTheSigns()
    {
        var browser = new WebSession();
        browser.Open(Page);
        browser.Post("SelectionList1", "Leo", "cmdHor", "Get Horoscope");
        Assert.Equal("Leo (05-12-2003)", Div(browser, "lblHor"));
        Assert.Equal("Your ideas find an audience; share them.", Div(browser, "txtHor"));

        // Going back is checked by which controls are on the page, with the sign list present and
        // the horoscope label gone.
        browser.Post("cmdGoBack", "Back");
        Assert.Contains("id=\"SelectionList1\"", browser.Page);
        Assert.DoesNotContain("id=\"lblHor\"", browser.Page);
    }

    [Fact]
    public void ADateGivesThatDatesHoroscope()
    {
        var browser = new WebSession();
        browser.Open(Page);
        // Switches to the by-date view first, because the next post selects from
        // SelectionListByDate.
        browser.Post("Command1", "Horoscope by date");
        browser.Post("SelectionListByDate", "11-12-2003", "Command2", "Get Horoscope");
        Assert.Equal("Aquarius (11-12-2003)", Div(browser, "lblHor"));
        Assert.Equal("A friend's idea is worth a second look.", Div(browser, "txtHor"));
    }
}
