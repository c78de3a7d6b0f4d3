// Customer.cs
// =================================================================
// System			: FillingDataTables - Customer Class
// Namespace   : FillingDataTables
// Class Name  : Customer.cs
// File Name   : Customer.cs
//

using System;
using System.Web;
using System.Data ; 
using System.Data.SqlClient ; // we are using it, that's why

namespace FillingDataTables
{
    /// <summary>
    /// Customer class does all the business on the Customer Table
    /// </summary>
    public class Customer
    {
        #region Log and exception handling
        // ========================================================
        // ** Vars used
        // ========================================================
        protected string m_sClassName = "[Customer]";
        /// <summary>
        /// Holds a label naming the running method; each public loader overwrites it on entry and
        /// passes it to LogAndThrow, so an instance used for several calls keeps only the latest
        /// label.
        /// </summary>
        protected string m_sMethodName = "";


        // ========================================================
        // ** Constructor
        // ========================================================
        public Customer() { m_sMethodName = "[public Customer()]"; }


        // ========================================================
        // ** Destructor
        // ========================================================
        ~Customer() { }


        // ========================================================
        // ** Methods/Functions
        // ========================================================
#endregion

        /// <summary>
        /// Gets the customer info
        /// </summary>
        /// <param name="sUserName">The database user name.</param>
        /// <param name="sPassword">The database password.</param>
        /// <returns>DataSet</returns>
        public DataSet GetData_Using1Query(string sUserName, string sPassword)
        {

            // Set first so the label is in place before anything in the try block can fail.
            m_sMethodName = "[public DataSet GetData_Using1Query("
                + "string sUserName, string sPassword)]";

            // Created outside the try so it is still in scope for the return; on failure
            // LogAndThrow always throws, so the return is reached only after a complete fill.
            DataSet dsTemp = new DataSet();

            // Every step through cleanup sits in this try, so an error from building the
            // connection, running the query or filling is caught below and handed to LogAndThrow.
            try
            {
            // The Data Source parameter can also be server\instance etc
            //
            string sSQL;
            // Only the user name and password vary; the server and database are fixed, so all
            // three loaders read the same source.
            string sConnection = new SqlConnectionStringBuilder(
                @"Data Source=(local);Initial Catalog=northwind;")
                { UserID = sUserName, Password = sPassword }.ConnectionString;
    		
            // Creating objects
            SqlConnection conn = new SqlConnection(sConnection);

            // Define the SELECT query. 
            sSQL = @"SELECT c.CustomerID, c.CompanyName, c.City, o.OrderID, o.OrderDate, " 
                + @"od.ProductID, od.UnitPrice, od.Quantity "
                + @" FROM Customers c  " 
                + "\tINNER JOIN Orders o ON c.CustomerID = o.CustomerID "
                + "\tINNER JOIN [Order Details] od ON o.OrderID = od.OrderID "
                + @" WHERE Country = 'USA'"
                + @" ORDER BY o.CustomerID, o.OrderID, od.ProductID";

            // The join yields one flat table with one row per order line, the customer and order
            // columns repeated on each; for example, a customer with 2 orders of 3 lines each
            // gives 6 rows with the same CustomerID, CompanyName and City. The sort keeps rows
            // grouped by customer, then order, then product.
            SqlCommand Command = new SqlCommand(sSQL);
            Command.CommandType = CommandType.Text;
            // Nothing opens the connection: SqlDataAdapter.Fill opens a closed connection itself
            // and closes it again when it is done.
            Command.Connection = conn;

            // A SqlDataAdapter permits the sending and receiving of
            // data to a datasource - in our case, a SQL Database
            // 
            SqlDataAdapter da = new SqlDataAdapter();

            //
            // We map the SqlCommand object to the SQLDataAdapter
            //
            da.SelectCommand = Command;

            //
            // Fill the dataset
            //
            da.Fill(dsTemp, "CustomerOrderOrderDetail");
            //
            // Cleanup
            //
            conn.Dispose();
            Command.Dispose();
            da.Dispose();

            } // try
            catch(Exception ex) 
            { 
                // The message argument is fixed text that ends up in both the log file and the
                // thrown exception.
                LogAndThrow(ex, sUserName, m_sClassName, m_sMethodName, 
                    "custom description goes here"); 
            }//catch
            finally { }

            //
            // All done
            //
            return dsTemp;
        }





        /// <summary>
        /// Usings the separate queries using joins.
        /// </summary>
        /// <param name="sUserName">The database user name.</param>
        /// <param name="sPassword">The database password.</param>
        /// <returns></returns>
        public DataSet GetData_UsingSeparateQueriesUsingJoins(string sUserName, string sPassword)
        {

            // Loads the same customers, orders and order lines as GetData_Using1Query, but as
            // three tables tied together by relations instead of one flat table.
            m_sMethodName = "[public DataSet GetData_UsingSeparateQueriesUsingJoins("
                + "string sUserName, string sPassword)]";

            // Starts empty; three named tables and two relations are added below before it is
            // returned.
            DataSet dsTemp = new DataSet();

            try
            {
            // The Data Source parameter can also be server\instance etc
            //
            string sSQL;
            // The same connection string is built in each loader, so a change of server or
            // database has to be made in all three.
            string sConnection = new SqlConnectionStringBuilder(
                @"Data Source=(local);Initial Catalog=northwind;")
                { UserID = sUserName, Password = sPassword }.ConnectionString;
    		
            // Creating objects
            SqlConnection conn = new SqlConnection(sConnection);

            // Define the SELECT query. 
            sSQL = @"SELECT CustomerID, CompanyName, City FROM Customers "
                + @" WHERE Country = 'USA' "
                + @" ORDER BY CustomerID";

            // Customers only, filtered on Country exactly as the two queries below; the relation
            // built later needs every order's CustomerID to appear in this table.
            SqlCommand Command1 = new SqlCommand(sSQL);
            Command1.CommandType = CommandType.Text;
            Command1.Connection = conn;

            // Second one
            sSQL = @"SELECT o.CustomerID, o.OrderID, o.OrderDate "
                + @"  FROM Customers c INNER JOIN Orders o ON c.CustomerID = o.CustomerID "
                + @"  WHERE c.Country = 'USA' "
                + @" ORDER BY o.CustomerID, o.OrderID";

            // The join to Customers only applies the Country filter; just Orders columns come
            // back, so the "Order" table gets one row per order.
            SqlCommand Command2 = new SqlCommand(sSQL);
            Command2.CommandType = CommandType.Text;
            Command2.Connection = conn;

            // Third one
            sSQL = @"SELECT od.OrderID, od.ProductID, od.UnitPrice, od.Quantity "
                + @"  FROM Customers c INNER JOIN Orders o ON c.CustomerID = o.CustomerID  "
                + "\tINNER JOIN [Order Details] od ON o.OrderID = od.OrderID "
                + @"  WHERE c.Country = 'USA' "
                + @" ORDER BY o.CustomerID, o.OrderID, od.ProductID";

            // Joins back through Orders to reach Customers for the filter and returns only detail
            // columns; SQL Server accepts sorting by o.CustomerID even though that column is not
            // selected.
            SqlCommand Command3 = new SqlCommand(sSQL);
            Command3.CommandType = CommandType.Text;
            Command3.Connection = conn;

            // A SqlDataAdapter permits the sending and receiving of
            // data to a datasource - in our case, a SQL Database
            // 
            SqlDataAdapter da1 = new SqlDataAdapter();
            // Each query gets its own adapter; all three share one connection, which each Fill
            // opens and closes in turn.
            SqlDataAdapter da2 = new SqlDataAdapter();
            SqlDataAdapter da3 = new SqlDataAdapter();

            //
            // We map the SqlCommand object to the SQLDataAdapter
            //
            da1.SelectCommand = Command1;
            da2.SelectCommand = Command2;
            da3.SelectCommand = Command3;

            //
            // Fill the dataset
            //
            da1.Fill(dsTemp, "Customer");
            // The table names given to Fill are the keys used below for the relations and by the
            // page for binding; renaming one here breaks both.
            da2.Fill(dsTemp, "Order");
            da3.Fill(dsTemp, "OrderDetail");


            // Create relationship
            dsTemp.Relations.Add("Customer2Order", 
                dsTemp.Tables["Customer"].Columns["CustomerID"],
                dsTemp.Tables["Order"].Columns["CustomerID"]);

            // Both relations are added only after the fills, because Tables["Order"] does not
            // exist until its Fill has run. This Relations.Add overload also creates constraints,
            // a unique constraint on the parent column and a foreign key on the child, so it
            // throws if a parent key repeats or a child row has no parent. The shared Country
            // filter in all three queries is what makes every child find its parent.
            dsTemp.Relations.Add("Order2OrderDetail", 
                dsTemp.Tables["Order"].Columns["OrderID"],
                dsTemp.Tables["OrderDetail"].Columns["OrderID"]);

            //
            // Cleanup
            //
            conn.Dispose();
            // Disposal runs only when every step above succeeded; once an exception moves control
            // to the catch, these calls are skipped.
            Command1.Dispose();
            Command2.Dispose();
            Command3.Dispose();
            da1.Dispose();
            da2.Dispose();
            da3.Dispose();

            } // try
            catch(Exception ex) 
            { 
                LogAndThrow(ex, sUserName, m_sClassName, m_sMethodName, 
                    "custom description goes here"); 
            }//catch
            finally { }

            //
            // All done
            //
            return dsTemp;
        }








        /// <summary>
        /// Usings the separate queries with subqueries.
        /// </summary>
        /// <param name="sUserName">The database user name.</param>
        /// <param name="sPassword">The database password.</param>
        /// <returns></returns>
        public DataSet GetData_UsingSeparateQueriesWithSubqueries(string sUserName, string sPassword)
        {

            // Returns the same three tables and relations as
            // GetData_UsingSeparateQueriesUsingJoins, but the order and detail queries filter with
            // nested IN subqueries instead of joins.
            m_sMethodName = "[public DataSet GetData_UsingSeparateQueriesWithSubqueries("
                + "string sUserName, string sPassword)]";

            DataSet dsTemp = new DataSet();

            try
            {
            // The Data Source parameter can also be server\instance etc
            //
            string sSQL;
            string sConnection = new SqlConnectionStringBuilder(
                @"Data Source=(local);Initial Catalog=northwind;")
                { UserID = sUserName, Password = sPassword }.ConnectionString;
    		
            // Creating objects
            SqlConnection conn = new SqlConnection(sConnection);

            // Define the SELECT query. 
            sSQL = @"SELECT CustomerID, CompanyName, City FROM Customers "
                + @" WHERE Country = 'USA' ORDER BY CustomerID";

            SqlCommand Command1 = new SqlCommand(sSQL);
            Command1.CommandType = CommandType.Text;
            Command1.Connection = conn;

            // Second one
            sSQL = @"SELECT CustomerID, OrderID, OrderDate FROM Orders"
                + @" WHERE CustomerID IN (" 
                + @"SELECT CustomerID FROM Customers "
                + @" WHERE Country = 'USA')"
                + @" ORDER BY CustomerID, OrderID";

            // Takes orders whose CustomerID is in the set of customers with Country 'USA'; that is
            // the same set loaded into "Customer", so the relation added later finds a parent for
            // every order.
            SqlCommand Command2 = new SqlCommand(sSQL);
            Command2.CommandType = CommandType.Text;
            Command2.Connection = conn;

            // Third one
            sSQL = @"SELECT OrderID, ProductID, UnitPrice, Quantity"
                + @" FROM [Order Details] WHERE OrderID IN (" 
                + @"SELECT OrderID FROM Orders WHERE CustomerID IN ("
                + @"SELECT CustomerID FROM Customers  WHERE Country = 'USA'))"
                + @" ORDER BY OrderID, ProductID";

            // Two levels of IN narrow the details to orders of those customers; this sorts by
            // OrderID, ProductID, while the joins version sorts by customer first, so row order in
            // the "OrderDetail" table can differ between the two.
            SqlCommand Command3 = new SqlCommand(sSQL);
            Command3.CommandType = CommandType.Text;
            Command3.Connection = conn;

            // A SqlDataAdapter permits the sending and receiving of
            // data to a datasource - in our case, a SQL Database
            // 
            SqlDataAdapter da1 = new SqlDataAdapter();
            SqlDataAdapter da2 = new SqlDataAdapter();
            SqlDataAdapter da3 = new SqlDataAdapter();

            //
            // We map the SqlCommand object to the SQLDataAdapter
            //
            da1.SelectCommand = Command1;
            da2.SelectCommand = Command2;
            da3.SelectCommand = Command3;

            //
            // Fill the dataset
            //
            da1.Fill(dsTemp, "Customer");
            da2.Fill(dsTemp, "Order");
            da3.Fill(dsTemp, "OrderDetail");


            // Create relationship
            dsTemp.Relations.Add("Customer2Order", 
                dsTemp.Tables["Customer"].Columns["CustomerID"],
                dsTemp.Tables["Order"].Columns["CustomerID"]);

            // The same relations and constraints as in the joins version; they hold because each
            // filter here selects the same customers and orders.
            dsTemp.Relations.Add("Order2OrderDetail", 
                dsTemp.Tables["Order"].Columns["OrderID"],
                dsTemp.Tables["OrderDetail"].Columns["OrderID"]);

            //
            // Cleanup
            //
            conn.Dispose();
            Command1.Dispose();
            Command2.Dispose();
            Command3.Dispose();
            da1.Dispose();
            da2.Dispose();
            da3.Dispose();

            } // try
            catch(Exception ex) 
            { 
                LogAndThrow(ex, sUserName, m_sClassName, m_sMethodName, 
                    "custom description goes here"); 
            }//catch
            finally { }

            //
            // All done
            //
            return dsTemp;

        }





        /// <summary>
        /// Method							:	void LogAndThrow()
        /// Description :	Method to log and throw user defined errors.
        /// </summary>
        private void LogAndThrow(Exception ex, string sUser, string sClassName, 
            string sMethodName, string sCustomMessage) 
        { 
            // Local Vars
            m_sMethodName = "[public void LogAndThrow()]";
            // Built from the current time in the server's culture format, the user name and the
            // caller's custom text; the password is not included.
            string sMessage = "Error occurred at " + DateTime.Now 
                + " from user " + sUser + "\n\n" + sCustomMessage;

            // The original exception is kept as InnerException, so the caller can still reach its
            // type, message and stack trace.
            Exception error = new Exception(sMessage, ex);
            error.Source = sClassName + "." + sMethodName;

            // log
            string logFilename;
            // One file per day at the root of drive C: the name is the month, day and four-digit
            // year joined by dashes and followed by "-Exception.log", so every failure on the same
            // day lands in the same file.
            logFilename = "c:\\" + DateTime.Now.ToString("MM-dd-yyyy-") 
                + "Exception.log";

            // AppendText creates the file if it is missing and appends otherwise; only sMessage is
            // written, not the inner exception's details. If the file cannot be written, the
            // wrapped exception is still the one thrown.
            try
            {
                System.IO.TextWriter w = System.IO.File.AppendText(logFilename);
                w.WriteLine(sMessage);
                w.Close();
            }
            catch (Exception) { }
            
            // Thrown after the writer is closed, so the log entry is written before the caller
            // sees the error.
            throw error;
        
        
        }//LogAndThrow


    } // class
}// namespace
