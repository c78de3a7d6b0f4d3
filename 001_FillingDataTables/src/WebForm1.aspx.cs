/*
 * Benchmarks the three Customer loaders on the first request to the page. Each loader runs a
 * hundred times, its result is bound to its own set of grids on every pass, and the mean elapsed
 * milliseconds is appended to a label. The loops run the subquery loader first, then the single
 * query, then the joined queries, and each time covers both the database load and the grid
 * binding. The grids end up showing each loader's last pass, and a failed load leaves Page_Load
 * with the exception, so the page stops.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Web;
using System.Web.SessionState;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;

namespace FillingDataTables
{
	/// <summary>
	/// Summary description for WebForm1.
	/// </summary>
	public class WebForm1 : System.Web.UI.Page
    {
        /// <summary>
        /// Collects the HTML text for all three results; a Label writes its Text out without
        /// encoding, so the hr and br tags render as markup.
        /// </summary>
        protected System.Web.UI.WebControls.Label lblMessage;
        /// <summary>
        /// Grids ending in 1 show the subquery loader, 2 the single query and 3 the joined queries;
        /// of set 2 only grdCustomer2 is bound, since that loader returns one flat table.
        /// </summary>
        protected System.Web.UI.WebControls.DataGrid grdCustomer1;
        protected System.Web.UI.WebControls.DataGrid grdOrder1;
        protected System.Web.UI.WebControls.DataGrid grdOrderDetail1;
        protected System.Web.UI.WebControls.DataGrid grdCustomer2;
        protected System.Web.UI.WebControls.DataGrid grdOrder2;
        protected System.Web.UI.WebControls.DataGrid grdOrderDetail2;
        protected System.Web.UI.WebControls.DataGrid grdCustomer3;
        protected System.Web.UI.WebControls.DataGrid grdOrder3;
        protected System.Web.UI.WebControls.DataGrid grdOrderDetail3;

        /// <summary>
        /// Runs only when the page is first requested; a postback skips all loading and timing.
        /// </summary>
        private void Page_Load(object sender, System.EventArgs e)
        {
            //
            // Load the form only once
            //
            if (!Page.IsPostBack) 
            {

                // One Customer instance serves all three hundred calls; each call overwrites its
                // method label but keeps no other state between calls.
                Customer objCustomer = new Customer(); 
                DataSet dsTemp = null;
                // The database account comes from appSettings in Web.config.
                string sUserName = System.Web.Configuration.WebConfigurationManager.AppSettings["DbUserName"];
                string sPassword = System.Web.Configuration.WebConfigurationManager.AppSettings["DbPassword"];

                System.DateTime dateStart;
                System.DateTime dateEnd;
                System.TimeSpan span;

                int i;
                // Sets the pass count for each loader; when a loop ends, i equals iLimit, and that
                // is the divisor for the average.
                int iLimit = 100;
                decimal dTotal = 0;

                // Run separate queries with subqueries custom method
                lblMessage.Text = @"<hr>";
                lblMessage.Text += @"GetData_UsingSeparateQueriesWithSubqueries<br>";

                // Reset before each loop so one loader's time does not leak into the next average.
                dTotal = 0;
                for (i = 0; i < iLimit; i++)
                {
                    // The timed span covers the load and all three DataBind calls, so grid binding
                    // is counted along with the database work.
                    dateStart = System.DateTime.Now;
                    // Each pass connects again from these credentials; because this loop runs
                    // first, it also absorbs the cost of opening the first pooled connection.
                    dsTemp 
                        = objCustomer.GetData_UsingSeparateQueriesWithSubqueries(sUserName, sPassword);
                    // Table names must match those passed to Fill in the loader; a missing name
                    // gives null here, and reading DefaultView then throws.
                    grdCustomer1.DataSource = dsTemp.Tables["Customer"].DefaultView;
                    grdCustomer1.DataBind();
                    grdOrder1.DataSource = dsTemp.Tables["Order"].DefaultView;
                    grdOrder1.DataBind();
                    grdOrderDetail1.DataSource = dsTemp.Tables["OrderDetail"].DefaultView;
                    grdOrderDetail1.DataBind();
                    dateEnd = System.DateTime.Now;
                    span = dateEnd - dateStart;
                    // TotalMilliseconds is a double, converted to decimal before it is added.
                    dTotal += (decimal)span.TotalMilliseconds;
                } // for iLimit
                // For example, if the hundred passes total 2500 ms, dTotal/i is 2500/100 and the
                // label shows "Average Ms = 25".
                lblMessage.Text += "Average Ms = " + (dTotal/i).ToString();

                // Get Data single query custom method
                lblMessage.Text += @"<hr>";
                lblMessage.Text += @"GetData_Using1Query<br>";

                dTotal = 0;
                for (i = 0; i < iLimit; i++)
                {
                    dateStart = System.DateTime.Now;
                    // Only one grid is bound from the flat table, so this span covers one DataBind
                    // against three in the other loops.
                    dsTemp = objCustomer.GetData_Using1Query(sUserName, sPassword);
                    grdCustomer2.DataSource 
                        = dsTemp.Tables["CustomerOrderOrderDetail"].DefaultView;
                    grdCustomer2.DataBind();
                    dateEnd = System.DateTime.Now;
                    span = dateEnd - dateStart;
                    dTotal += (decimal)span.TotalMilliseconds;
                } // for iLimit
                lblMessage.Text += "Average Ms = " + (dTotal/i).ToString();


                // GetData_UsingSeparateQueriesUsingJoins custom method
                lblMessage.Text += @"<hr>";
                lblMessage.Text += @"GetData_UsingSeparateQueriesUsingJoins<br>";

                dTotal = 0;
                for (i = 0; i < iLimit; i++)
                {
                    dateStart = System.DateTime.Now;
                    dsTemp = objCustomer.GetData_UsingSeparateQueriesUsingJoins(sUserName, sPassword);
                    // Same bindings as the first loop, but to the third grid set; each table is
                    // bound on its own, and the relations in the DataSet are not used by these
                    // grids.
                    grdCustomer3.DataSource = dsTemp.Tables["Customer"].DefaultView;
                    grdCustomer3.DataBind();
                    grdOrder3.DataSource = dsTemp.Tables["Order"].DefaultView;
                    grdOrder3.DataBind();
                    grdOrderDetail3.DataSource = dsTemp.Tables["OrderDetail"].DefaultView;
                    grdOrderDetail3.DataBind();
                    dateEnd = System.DateTime.Now;
                    span = dateEnd - dateStart;
                    dTotal += (decimal)span.TotalMilliseconds;
                } // for iLimit
                lblMessage.Text += "Average Ms = " + (dTotal/i).ToString();

                lblMessage.Text += @"<hr>";

                // Disposes only the DataSet from the final pass of the joins loop; each earlier
                // one was dropped when the next assignment replaced it.
                dsTemp.Dispose();

            } // if postback

        }//Page_Load

		#region Web Form Designer generated code
		/// <summary>
		/// Raises the <see cref="E:System.Web.UI.Control.Init"/> event to initialize the page.
		/// </summary>
		/// <param name="e">An <see cref="T:System.EventArgs"/> that contains the event data.</param>
		override protected void OnInit(EventArgs e)
		{
			//
			// CODEGEN: This call is required by the ASP.NET Web Form Designer.
			//
			InitializeComponent();
			// InitializeComponent attaches Page_Load to the Load event here during Init, before
			// Load is raised.
			base.OnInit(e);
		}
		
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{    
			this.Load += new System.EventHandler(this.Page_Load);

		}
		#endregion
    }
}
