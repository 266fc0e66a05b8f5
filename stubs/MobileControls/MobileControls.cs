// Stand-in for the ASP.NET mobile controls (System.Web.UI.MobileControls), which Mono's
// System.Web.Mobile leaves empty: only what 006's page uses, rendering plain HTML. A page shows one
// Form at a time, its ActiveForm, kept in view state; the lists keep their selection and the
// commands raise Click on post-back, as the web controls they build on do.
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

namespace System.Web.UI.MobileControls
{
    public class MobilePage : Page
    {
        public Form ActiveForm
        {
            get
            {
                string id = (string)ViewState["ActiveForm"];
                if (id != null) return (Form)FindControl(id);
                foreach (Control control in Controls)
                    if (control is Form) return (Form)control;
                return null;
            }
            set { ViewState["ActiveForm"] = value.ID; }
        }
    }

    // Only the page's active form is rendered.
    public class Form : HtmlForm
    {
        protected override void Render(HtmlTextWriter writer)
        {
            if (((MobilePage)Page).ActiveForm == this) base.Render(writer);
        }
    }

    public class Label : WebControls.Label
    {
        protected override HtmlTextWriterTag TagKey { get { return HtmlTextWriterTag.Div; } }
    }

    public class TextView : Label
    {
    }

    public class SelectionList : DropDownList
    {
        public ListItem Selection { get { return SelectedItem; } }
    }

    public class Command : Button
    {
    }
}
