using System.Data.SqlClient;

// Puts the tests' own rows into the SQL Server stand-in's catalogs.
static class Db
{
    public static void Exec(string catalog, string sql, params object[] values)
    {
        using (var conn = new SqlConnection("Data Source=127.0.0.1;User ID=sa;Password=;Initial Catalog=" + catalog))
        using (var cmd = new SqlCommand(sql, conn))
        {
            for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i]);
            conn.Open();
            cmd.ExecuteNonQuery();
        }
    }
}
