/*
 * Exposes a web method that checks a login ID and password against the login_details table over
 * OLE DB, reading the connection string from application settings on every call and returning a
 * numeric status code.
 */
namespace slnAuthenticationService
{
	using System;
	using System.ComponentModel;
	using System.Data;
	using System.Data.OleDb;
	using System.Web;
	using System.Web.Services;

	public class CAuthenticationService : System.Web.Services.WebService
	{
		/// <summary>
		/// Overwritten at the start of each fncAuthenticateUser call, so no value carries over
		/// between calls.
		/// </summary>
		private string strConnectionString;
		private System.Data.OleDb.OleDbConnection instOleDBConnection;
		
		#region Component Designer generated code
		
		//Required by the Web Services Designer 
		private IContainer components = null;
				
		public CAuthenticationService()
		{
			InitializeComponent();
		}
		
		private void InitializeComponent()
		{
		}

		protected override void Dispose( bool disposing )
		{
			if(disposing && components != null) 
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		
		#endregion

		/// <summary>
		/// Looks up the trimmed login ID: no row gives 1; otherwise the trimmed stored password
		/// (column 1) is compared with the trimmed input, so stored "abc " and input " abc" give 0.
		/// </summary>
		[WebMethod(Description="Returns authentication status- 0: Success, 1: Login ID not valid, 2: Password incorrect")]
		public int fncAuthenticateUser(string strLoginID, string strPassword)
		{
			#region Connection Strings
			strConnectionString = System.Configuration.ConfigurationSettings.AppSettings["PubsConnectionString"];
			#endregion

			instOleDBConnection = new System.Data.OleDb.OleDbConnection(strConnectionString);
			// OLE DB binds the "?" placeholder by position, so the single parameter added below
			// fills it whatever its name.
			string strAuthentication="SELECT login_id, password from login_details where login_id= ? ";
			OleDbCommand instOleDBCommand=new OleDbCommand(strAuthentication,instOleDBConnection);
			instOleDBCommand.Parameters.Add("login_id",strLoginID.Trim());
			instOleDBConnection.Open();
			OleDbDataReader instOleDBDataReader=null;
			try
			{
				instOleDBDataReader=instOleDBCommand.ExecuteReader();
				// Only the first matching row is checked.
				if(instOleDBDataReader.Read())
				{
					if(instOleDBDataReader.GetString(1).Trim()==strPassword.Trim())
						return 0;// User Authenticated SuccessFull
					else
						return 2;
				}
				else
					return 1;//Getting login_id not VALID
			}
			finally
			{
				// Runs on every return path, closing the reader before the connection.
				if(instOleDBDataReader!=null) instOleDBDataReader.Close();
				instOleDBConnection.Close();
			}
		}
		
	}
}
