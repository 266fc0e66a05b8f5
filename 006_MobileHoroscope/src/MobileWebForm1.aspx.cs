using System;
using System.ComponentModel;
using System.Web;
using System.Web.SessionState;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.MobileControls;
using System.Xml;

namespace MobileHoroscope
{
	public class MobileWebForm1 : System.Web.UI.MobileControls.MobilePage
	{
		protected System.Web.UI.MobileControls.Label Label1;
		protected System.Web.UI.MobileControls.SelectionList SelectionList1;
		protected System.Web.UI.MobileControls.Command cmdHor;
		protected System.Web.UI.MobileControls.Label Label2;
		protected System.Web.UI.MobileControls.Command Command1;
		protected System.Web.UI.MobileControls.Form frmHoroscope;
		protected System.Web.UI.MobileControls.Label lblHor;
		protected System.Web.UI.MobileControls.TextView txtHor;
		protected System.Web.UI.MobileControls.Command cmdGoBack;
		protected System.Web.UI.MobileControls.Form frmHorByDate;
		protected System.Web.UI.MobileControls.Label Label3;
		protected System.Web.UI.MobileControls.SelectionList SelectionListByDate;
		protected System.Web.UI.MobileControls.Form frmSelectZodiac;
		protected System.Web.UI.MobileControls.Command Command2;

		private void Page_Load(object sender, System.EventArgs e)
		{
		}

		#region Web Form Designer generated code
		override protected void OnInit(EventArgs e)
		{
			//
			// CODEGEN: This call is required by the ASP.NET Web Form Designer.
			//
			InitializeComponent();
			base.OnInit(e);
		}
		
		/// <summary>
		///		Required method for Designer support - do not modify
		///		the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.cmdGoBack.Click += new System.EventHandler(this.cmdGoBack_Click);
			this.cmdHor.Click += new System.EventHandler(this.cmdHor_Click);
			this.Command1.Click += new System.EventHandler(this.Command1_Click);
			this.Command2.Click += new System.EventHandler(this.Command2_Click);
			this.Load += new System.EventHandler(this.Page_Load);

		}
		#endregion

		private void cmdHor_Click(object sender, System.EventArgs e)
		{
			//Open and read xml
			XmlTextReader reader = new XmlTextReader("C:\\Horoscope.xml"); 
			// A null resolver stops the reader from fetching external DTDs or entities named in
			// the file.
			reader.XmlResolver = null;
			lblHor.Text = "";
			txtHor.Text = "";
			try
			{
				reader.MoveToContent();
				while (reader.Read()) 
				{ 
					if(reader.HasAttributes)
					{
						// This compares only the first attribute, which is the sign. The second
						// attribute is read as the date.
						reader.MoveToNextAttribute();
						// If nothing matches, lblHor and txtHor stay empty, yet the horoscope form is
						// still shown.
						if(reader.Value==SelectionList1.Selection.Text)
						{
							//Put zodiac sign and date of authorship to label
							lblHor.Text = reader.Value + " (";
							reader.MoveToNextAttribute();
							lblHor.Text = lblHor.Text + reader.Value + ")";
					
							//Get horoscope for given zodiac sign
							reader.MoveToElement();
							// ReadInnerXml advances the reader past this element. Every matching
							// element overwrites the text, so the last match in the file is what
							// shows.
							txtHor.Text = reader.ReadInnerXml();
						}
					}
				}
			}
			finally
			{
				reader.Close();
			}
			this.ActiveForm = frmHoroscope;
		}

		private void Command1_Click(object sender, System.EventArgs e)
		{
			// Go to horoscope by date form
			this.ActiveForm = frmHorByDate;
		}

		private void cmdGoBack_Click(object sender, System.EventArgs e)
		{
			// Go to main form
			this.ActiveForm = frmSelectZodiac;
		}

		private void Command2_Click(object sender, System.EventArgs e)
		{
			// Read horoscope for given date
			//Open and read xml
			XmlTextReader reader = new XmlTextReader("C:\\Horoscope.xml");
			reader.XmlResolver = null;
			lblHor.Text = "";
			txtHor.Text = "";
			try
			{
				reader.MoveToContent();
				while (reader.Read()) 
				{ 
					if(reader.HasAttributes)
					{
						// The first attribute is the sign and the second is the date, so two moves
						// place the reader on the date attribute before comparing.
						reader.MoveToNextAttribute();
						reader.MoveToNextAttribute();
						if(reader.Value==SelectionListByDate.Selection.Text)
						{
							// Go back to the sign attribute so the label shows the sign and its date
							// in the same order as the sign search does.
							reader.MoveToFirstAttribute();
							//Put zodiac sign and date of authorship to label
							lblHor.Text = reader.Value + " (";
							reader.MoveToNextAttribute();
							lblHor.Text = lblHor.Text + reader.Value + ")";
					
							//Get horoscope for given zodiac sign
							reader.MoveToElement();
							txtHor.Text = reader.ReadInnerXml();
						}
					}
				
				}
			}
			finally
			{
				reader.Close();
			}
		
			this.ActiveForm = frmHoroscope;

		}
	}
}
