/*
 * Hooks the application into the ASP.NET lifecycle: the runtime creates this HttpApplication and
 * calls these handlers by their conventional names for application start and end, session start
 * and end, the begin, authentication and end of each request, and unhandled errors. Every handler
 * is empty, so the application keeps no shared state and does no per-request work; the page and
 * the Customer loader do all of it themselves. Because Application_Error is empty too, an
 * exception rethrown by a loader and not caught by the page goes to the default ASP.NET error
 * handling.
 */
using System;
using System.Web;
using System.Web.SessionState;

namespace FillingDataTables
{
	/// <summary>
	/// Global Namespace for Filling Tables sample.
	/// </summary>
	public class Global : System.Web.HttpApplication
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="Global"/> class.
		/// </summary>
		public Global()
		{
			// InitializeComponent is empty, so construction adds nothing; the runtime may build
			// several instances of this class to serve requests side by side, and none of them
			// carries any state here.
			InitializeComponent();
		}	
		
		/// <summary>
		/// Handles the Start event of the Application control.
		/// The application is started when the first request is called.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">An EventArgs that contains no event data.</param>
		protected void Application_Start(Object sender, EventArgs e)
		{

		}
 
		/// <summary>
		/// Handles the Start event of the Session control.
		/// Session 	start
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">An EventArgs that contains no event data.</param>
		protected void Session_Start(Object sender, EventArgs e)
		{

		}

		/// <summary>
		/// Handles the BeginRequest event of the Application control.
		/// Beginning request.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">An EventArgs that contains no event data.</param>
		protected void Application_BeginRequest(Object sender, EventArgs e)
		{

		}

		/// <summary>
		/// Handles the EndRequest event of the Application control.
		/// End request.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">An EventArgs that contains no event data.</param>
		protected void Application_EndRequest(Object sender, EventArgs e)
		{

		}

		/// <summary>
		/// Handles the AuthenticateRequest event of the Application control.
		/// Authenticate request.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">An EventArgs that contains no event data.</param>
		protected void Application_AuthenticateRequest(Object sender, EventArgs e)
		{

		}

		/// <summary>
		/// Handles the Error event of the Application control.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">An EventArgs that contains no event data.</param>
		protected void Application_Error(Object sender, EventArgs e)
		{

		}

		/// <summary>
		/// Handles the End event of the Session control.
		/// Session end.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">An EventArgs that contains no event data.</param>
		protected void Session_End(Object sender, EventArgs e)
		{

		}

		/// <summary>
		/// Handles the End event of the Application control.
		/// Application End.
		/// </summary>
		/// <param name="sender">The source of the event.</param>
		/// <param name="e">An EventArgs that contains no event data.</param>
		protected void Application_End(Object sender, EventArgs e)
		{}

		/// <summary>
		/// Initializes the component.
		/// </summary>
		private void InitializeComponent()
		{    
		}
	}
}
