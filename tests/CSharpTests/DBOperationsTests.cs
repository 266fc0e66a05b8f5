/*
 * Exercises clsDBOperations against the pubs authors table: adding a row and reading it back,
 * updating every column, listing IDs, and the false results for a duplicate or unknown au_id. Each
 * test first passes its own fixed au_id to Fresh, whose SQL deletes that author, so a rerun starts
 * without the row. The IDs differ from test to test, so the tests don't share rows. Query gathers
 * QueryForAuthor's seven text out-values into one array, in the order the asserts expect (last
 * name, first name, address, city, state, zip, phone), and hands back the contract value
 * separately.
 */
using slnCS_COMP;
using Xunit;

public class DBOperationsTests
{
    readonly clsDBOperations db = new clsDBOperations();

    static string Fresh(string id)
    {
        Db.Exec("pubs", "delete from authors where au_id = @p0", id);
        return id;
    }

    bool Query(string id, out string[] fields, out int contract)
    {
        string l = "", f = "", a = "", c = "", s = "", z = "", p = "";
        // Starting at -1, outside the 0 and 1 the tests store, makes a contract value that is
        // never written stand out from a real one.
        contract = -1;
        bool found = db.QueryForAuthor(id, ref l, ref f, ref a, ref c, ref s, ref z, ref p, ref contract);
        fields = new[] { l, f, a, c, s, z, p };
        return found;
    }

    [Fact]
    public void AddAuthorStoresARowThatQueryForAuthorReads()
    {
        string id = Fresh("901-01-0001");
        Assert.True(db.AddAuthor(id, "Ringer", "Albert", "67 Seventh Av.", "Salt Lake City", "UT", "84152", "801 826-0752", 1));
        Assert.True(Query(id, out string[] fields, out int contract));
        Assert.Equal(new[] { "Ringer", "Albert", "67 Seventh Av.", "Salt Lake City", "UT", "84152", "801 826-0752" }, fields);
        Assert.Equal(1, contract);
    }

    [Fact]
    public void UpdateAuthorWritesEveryColumnOfThatAuthor()
    {
        string id = Fresh("901-01-0002");
        Assert.True(db.AddAuthor(id, "Ringer", "Albert", "a", "b", "UT", "1", "2", 1));
        Assert.True(db.UpdateAuthor(id, "Ringer", "Anne", "67 Seventh Av.", "Salt Lake City", "CA", "84152", "801 826-0752", 0));
        Assert.True(Query(id, out string[] fields, out int contract));
        Assert.Equal(new[] { "Ringer", "Anne", "67 Seventh Av.", "Salt Lake City", "CA", "84152", "801 826-0752" }, fields);
        Assert.Equal(0, contract);
    }

    [Fact]
    public void GetAllAuthorIDsListsTheAuthors()
    {
        string id = Fresh("901-01-0003");
        db.AddAuthor(id, "Green", "Marjorie", "a", "b", "CA", "1", "2", 1);
        // The array is presized to 1000 slots and passed by ref; Contains only needs the id to
        // appear somewhere in what comes back.
        var ids = new string[1000];
        Assert.True(db.GetAllAuthorIDs(ref ids));
        Assert.Contains(id, ids);
    }

    [Fact]
    public void DuplicateOrUnknownAuthorsGiveFalse()
    {
        string id = Fresh("901-01-0004");
        Fresh("901-01-0005");
        Assert.True(db.AddAuthor(id, "Green", "Marjorie", "a", "b", "CA", "1", "2", 1));
        // A second add with the same au_id must fail, and the query further down confirms that the
        // first row, "Green", was kept and not overwritten by "White".
        Assert.False(db.AddAuthor(id, "White", "Johnson", "a", "b", "CA", "1", "2", 0));
        // This id was deleted by Fresh and never added, so both the query and the update on it
        // must return false.
        Assert.False(Query("901-01-0005", out _, out _));
        Assert.False(db.UpdateAuthor("901-01-0005", "White", "Johnson", "a", "b", "CA", "1", "2", 0));
        Assert.True(Query(id, out string[] fields, out _));
        Assert.Equal("Green", fields[0]);

        // A failed call closes its connection: with a pool of one, the next call still gets one.
        var single = new clsDBOperations(db.ConnectionString + ";Max Pool Size=1;Connect Timeout=2");
        Assert.False(single.AddAuthor(id, "White", "Johnson", "a", "b", "CA", "1", "2", 0));
        Assert.True(single.UpdateAuthor(id, "Green", "Marjorie", "a", "b", "CA", "1", "2", 1));
    }
}
