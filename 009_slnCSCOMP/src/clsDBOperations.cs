/*
 * Reads and writes rows of the authors table through OleDb, using a connection string held per
 * instance. Each public method opens its own connection, runs one parameterized query or command,
 * closes the connection, and reports the outcome as a bool instead of throwing. Reads return their
 * values through ref parameters. The string starts as the PubsConnectionString app setting, and a
 * constructor or the ConnectionString property can replace it. It is read only when a method opens
 * its connection, so a change affects later calls only.
 */
#region Using the .NET Framework classes
using System;
using System.Data ;
using System.Data.OleDb ;

#endregion // using

namespace slnCS_COMP
{
	public class clsDBOperations
	{
		/// <summary>
		/// This initializer runs for both constructors, so the string constructor overwrites the
		/// app setting rather than skipping it.
		/// </summary>
		private string m_strConnectionString = System.Configuration.ConfigurationSettings.AppSettings ["PubsConnectionString"] ;

		// default constructor
		public clsDBOperations ()
		{}
	
		public clsDBOperations (string strConnStr)
		{
			m_strConnectionString = strConnStr ;
		}

		public string ConnectionString  // strConnStr
		{
			get 
			{ 
				return m_strConnectionString ; 
			}
			set
			{
				m_strConnectionString = value ;
			}
		}

		/// <summary>
		/// The caller must pass an array already sized for every row, because rows are written from
		/// index 0 and the array is never resized. For example, 23 rows and a 20-slot array throw
		/// at index 20. That returns false, yet the first 20 slots are already filled. With zero
		/// rows the method returns false and leaves the array untouched.
		/// </summary>
		public bool GetAllAuthorIDs( ref string[] arrayAuthorIDs )
		{
			OleDbConnection connPubs = null ;
			try
			{
				OleDbDataAdapter dataAdapter = new OleDbDataAdapter () ;
				connPubs = new OleDbConnection (m_strConnectionString) ;

				connPubs.Open () ;

				string strQuery = "SELECT au_id FROM authors" ;
				
				OleDbCommand cmdAllAuthorIDs = new OleDbCommand (strQuery, connPubs) ;
				dataAdapter.SelectCommand = cmdAllAuthorIDs ;
				
				DataSet dsAllAuthorIDs = new DataSet ("AuthorIDs") ;
				
				int nrows = dataAdapter.Fill (dsAllAuthorIDs, "authors") ;

				cmdAllAuthorIDs.Dispose () ;
				// Closing before the loop works because Fill copied the rows into the disconnected
				// DataSet.
				connPubs.Close () ;
				dataAdapter.Dispose () ;

				int i = 0 ;
				// Use the returned result data 
				foreach (DataRow myRow in dsAllAuthorIDs.Tables["authors"].Rows)
				{
					arrayAuthorIDs [i] = myRow.ItemArray[0].ToString () ;
					i++ ;
				}

				return ( nrows > 0 ) ;
			}
			catch
			{
				// Every exception ends up here. connPubs is still null if the connection could not
				// be constructed, and closing an already closed connection does nothing.
				if (connPubs != null) connPubs.Close () ;
				return false ;
			}
		}

		/// <summary>
		/// When no row matches, every ref output keeps the caller's value and the method returns
		/// false. Columns are read by position, so the ItemArray indexes below must follow the
		/// SELECT list order.
		/// </summary>
		public bool QueryForAuthor( string strAuthorID, ref string strLName, ref string strFName, ref string strAddress, ref string strCity, ref string strState, ref string strZip, ref string strPhone, ref int nContract )
		{
			// pubs authors columns 
			//	au_id,	au_lname,	au_fname,	phone,	address, city, state, zip,	contract
			//
			// parameters
			//
			//	strLName		- ref
			//	strFName		- ref
			//	strAddress		- ref
			//	strCity			- ref
			//	strState		- ref
			//	strZip			- ref
			//	strPhone		- ref
			//	nContract		- ref
		
			OleDbConnection connPubs = null ;
			try
			{
				// Querying the database
				OleDbDataAdapter dataAdapter = new OleDbDataAdapter () ;
				connPubs = new OleDbConnection (m_strConnectionString) ;

				connPubs.Open () ;

				string strQuery = "SELECT au_lname, au_fname, address, city, state, zip, phone, contract FROM authors WHERE au_id = ?" ;
				
				OleDbCommand cmdAuthorInfo = new OleDbCommand (strQuery, connPubs) ;
				// OleDb binds each ? by position, not by name, so the parameter names are only
				// labels. A null ID is sent as an empty string, which simply finds no row.
				cmdAuthorInfo.Parameters.AddWithValue ("@au_id", strAuthorID ?? string.Empty) ;
				dataAdapter.SelectCommand = cmdAuthorInfo ;
				
				DataSet dsAuthorInfo = new DataSet ("AuthorInfo") ;
				
				// specify the name of the table to use in the query. Ostensible reason is to allow Fill
				// to reference the query results and the database schema. A more plausible reason is to avoid
				// table name ambiguities. What the the result set calls this table is arbitrary.
				int nrows = dataAdapter.Fill (dsAuthorInfo, "authors") ;

				cmdAuthorInfo.Dispose () ;
				connPubs.Close () ;
				dataAdapter.Dispose () ;

				// Matching on au_id normally yields at most one row. If more came back, the last
				// one would win.
				foreach (DataRow myRow in dsAuthorInfo.Tables["authors"].Rows)
				{
					strLName = myRow.ItemArray[0].ToString () ;
					strFName = myRow.ItemArray[1].ToString () ;
					strAddress = myRow.ItemArray[2].ToString () ;
					strCity = myRow.ItemArray[3].ToString () ;
					strState = myRow.ItemArray[4].ToString () ;
					strZip = myRow.ItemArray[5].ToString () ;
					strPhone = myRow.ItemArray[6].ToString () ;
					// A DBNull contract makes Convert.ToInt32 throw. The catch then returns false,
					// but the string outputs above have already been assigned.
					nContract = Convert.ToInt32 ( myRow.ItemArray[7] ) ;

				}
				
				return ( nrows > 0 ) ;
			}
			catch
			{
				if (connPubs != null) connPubs.Close () ;
				return false ;
			}
		}
		
		/// <summary>
		/// Null strings are stored as empty strings. Any database rejection, such as a key already
		/// in use, is caught and returns false.
		/// </summary>
		public bool AddAuthor( string strAuthorID, string strLName, string strFName, string strAddress, string strCity, string strState, string strZip, string strPhone, int nContract )
		{
			OleDbConnection connPubs = null ;
			try
			{
				// Querying the database
				OleDbDataAdapter dataAdapter = new OleDbDataAdapter () ;
				connPubs = new OleDbConnection (m_strConnectionString) ;

				connPubs.Open () ;

				string strSQL = "INSERT INTO authors (au_id, au_lname, au_fname, address, city, state, zip, phone, contract) VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?)";

				OleDbCommand cmdAddAuthor = new OleDbCommand (strSQL, connPubs) ;
				// These calls must stay in the same order as the column list, because the
				// placeholders are bound by position.
				cmdAddAuthor.Parameters.AddWithValue ("@au_id", strAuthorID ?? string.Empty) ;
				cmdAddAuthor.Parameters.AddWithValue ("@au_lname", strLName ?? string.Empty) ;
				cmdAddAuthor.Parameters.AddWithValue ("@au_fname", strFName ?? string.Empty) ;
				cmdAddAuthor.Parameters.AddWithValue ("@address", strAddress ?? string.Empty) ;
				cmdAddAuthor.Parameters.AddWithValue ("@city", strCity ?? string.Empty) ;
				cmdAddAuthor.Parameters.AddWithValue ("@state", strState ?? string.Empty) ;
				cmdAddAuthor.Parameters.AddWithValue ("@zip", strZip ?? string.Empty) ;
				cmdAddAuthor.Parameters.AddWithValue ("@phone", strPhone ?? string.Empty) ;
				cmdAddAuthor.Parameters.AddWithValue ("@contract", nContract) ;
				dataAdapter.InsertCommand = cmdAddAuthor ;

				int nrows = dataAdapter.InsertCommand.ExecuteNonQuery () ;

				cmdAddAuthor.Dispose () ;
				connPubs.Close () ;
				dataAdapter.Dispose () ;

				return ( nrows > 0 );
			}
			catch
			{
				if (connPubs != null) connPubs.Close () ;
				return false ;
			}
		}
		
		/// <summary>
		/// If no row has the given ID, zero rows are affected and the method returns false without
		/// raising an error.
		/// </summary>
		public bool UpdateAuthor( string strAuthorID, string strLName, string strFName, string strAddress, string strCity, string strState, string strZip, string strPhone, int nContract)
		{
			OleDbConnection connPubs = null ;
			try
			{
				// Querying the database
				OleDbDataAdapter dataAdapter = new OleDbDataAdapter () ;
				connPubs = new OleDbConnection (m_strConnectionString) ;

				connPubs.Open () ;

				string strSQL = "UPDATE authors SET au_lname = ?, au_fname = ?, address = ?, city = ?, state = ?, zip = ?, phone = ?, contract = ? WHERE au_id = ?";

				OleDbCommand cmdUpdateAuthor = new OleDbCommand (strSQL, connPubs) ;
				cmdUpdateAuthor.Parameters.AddWithValue ("@au_lname", strLName ?? string.Empty) ;
				cmdUpdateAuthor.Parameters.AddWithValue ("@au_fname", strFName ?? string.Empty) ;
				cmdUpdateAuthor.Parameters.AddWithValue ("@address", strAddress ?? string.Empty) ;
				cmdUpdateAuthor.Parameters.AddWithValue ("@city", strCity ?? string.Empty) ;
				cmdUpdateAuthor.Parameters.AddWithValue ("@state", strState ?? string.Empty) ;
				cmdUpdateAuthor.Parameters.AddWithValue ("@zip", strZip ?? string.Empty) ;
				cmdUpdateAuthor.Parameters.AddWithValue ("@phone", strPhone ?? string.Empty) ;
				cmdUpdateAuthor.Parameters.AddWithValue ("@contract", nContract) ;
				// The ID is added last because its placeholder is the last one, in the WHERE
				// clause. Moving this call would shift every value onto the wrong column.
				cmdUpdateAuthor.Parameters.AddWithValue ("@au_id", strAuthorID ?? string.Empty) ;
				dataAdapter.UpdateCommand = cmdUpdateAuthor ;

				int nrows = dataAdapter.UpdateCommand.ExecuteNonQuery () ;
				
				cmdUpdateAuthor.Dispose () ;
				connPubs.Close () ;
				dataAdapter.Dispose () ;

				return ( nrows > 0 );
			}
			catch
			{
				if (connPubs != null) connPubs.Close () ;
				return false ;
			}
		}
	}
}
