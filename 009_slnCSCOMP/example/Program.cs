// Example caller of clsDBOperations: lists the author IDs, shows one author, adds an author and
// updates it, printing what each call returns. Needs the SQL Server stand-in running.
using System;
using slnCS_COMP;

static class Program
{
    static void Main(string[] args)
    {
        // The author ID comes from the first argument, else a fixed one, and every later call uses
        // that same ID.
        string id = args.Length > 0 ? args[0] : "998-72-3567";
        var db = new clsDBOperations();

        Console.WriteLine("AddAuthor " + id + ": " + db.AddAuthor(id, "Ringer", "Albert", "67 Seventh Av.", "Salt Lake City", "UT", "84152", "801 826-0752", 1));
        // The same add is repeated at once, so this line shows what AddAuthor returns for an ID
        // that the call just before may already have stored.
        Console.WriteLine("AddAuthor " + id + " again: " + db.AddAuthor(id, "Ringer", "Albert", "67 Seventh Av.", "Salt Lake City", "UT", "84152", "801 826-0752", 1));

        // GetAllAuthorIDs receives this 100-slot array by ref; the loop below skips slots that are
        // still null after the call.
        string[] ids = new string[100];
        Console.WriteLine("GetAllAuthorIDs: " + db.GetAllAuthorIDs(ref ids));
        foreach (string authorID in ids)
            if (authorID != null) Console.WriteLine("  " + authorID);

        Console.WriteLine("UpdateAuthor " + id + ": " + db.UpdateAuthor(id, "Ringer", "Anne", "67 Seventh Av.", "Salt Lake City", "UT", "84152", "801 826-0752", 0));

        string lname = "", fname = "", address = "", city = "", state = "", zip = "", phone = "";
        // These starting values stay unless QueryForAuthor overwrites them, so empty strings or a
        // contract of -1 in the output mark fields it did not set.
        int contract = -1;
        Console.WriteLine("QueryForAuthor " + id + ": " + db.QueryForAuthor(id, ref lname, ref fname, ref address, ref city, ref state, ref zip, ref phone, ref contract));
        Console.WriteLine("  " + fname + " " + lname + ", " + address + ", " + city + " " + state + " " + zip + ", " + phone + ", contract " + contract);
        // The ref variables are filled again but not printed after this call; only its return
        // value shows.
        Console.WriteLine("QueryForAuthor 000-00-0000: " + db.QueryForAuthor("000-00-0000", ref lname, ref fname, ref address, ref city, ref state, ref zip, ref phone, ref contract));
    }
}
