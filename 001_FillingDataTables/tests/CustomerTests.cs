/*
 * Checks the three Customer loaders against the catalog script in src/App_Data. The single query
 * must give the flat order lines in sorted order, and the two separate-query loaders must give the
 * same Customer, Order and OrderDetail tables, linked by their relations. A third test points the
 * data folder at an empty directory so that loading fails, then checks the wrapped exception and
 * the day's log file. The constructor resets SQL_DATA_DIR, which SqlConnection reads to find the
 * catalog script, so each test starts from the real data folder.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using FillingDataTables;
using Xunit;

public class CustomerTests
{
    /// <summary>
    /// Three levels up from the test binaries' folder is the part's folder; WebForm1Tests also uses
    /// it as the working directory for start.sh.
    /// </summary>
    internal static readonly string PartFolder = Path.GetFullPath(Path.Combine(
        AppDomain.CurrentDomain.BaseDirectory, "..", "..", ".."));

    public CustomerTests()
    {
        // xUnit builds a new instance for each test, so this undoes the empty folder that the
        // failure test leaves in the process environment.
        Environment.SetEnvironmentVariable("SQL_DATA_DIR", Path.Combine(PartFolder, "src", "App_Data"));
    }

    /// <summary>
    /// Joins the named columns of each row with spaces, in row order: a row with CustomerID LAKES,
    /// City Eugene, OrderID 10002, ProductID 7 and Quantity 5 becomes "LAKES Eugene 10002 7 5".
    /// </summary>
    static string[] Rows(DataTable table, params string[] columns)
    {
        return table.Rows.Cast<DataRow>()
            .Select(row => string.Join(" ", columns.Select(column => row[column].ToString()))).ToArray();
    }

    [Fact]
    public void Using1QueryGivesTheUsaOrderLinesSortedByCustomerOrderAndProduct()
    {
        DataTable flat = new Customer().GetData_Using1Query("sa", "").Tables["CustomerOrderOrderDetail"];

        Assert.Equal(new[] {
            "LAKES Eugene 10002 7 5", "LAKES Eugene 10002 60 2", "LAKES Eugene 10005 11 3", "LAKES Eugene 10005 42 6",
            "PINES Seattle 10001 11 12", "PINES Seattle 10001 42 10", "PINES Seattle 10004 3 20", "PINES Seattle 10004 7 1" },
            Rows(flat, "CustomerID", "City", "OrderID", "ProductID", "Quantity"));
        // A separator in the password stays part of the password.
        Assert.Equal(8, new Customer().GetData_Using1Query("sa", "pa;ss").Tables["CustomerOrderOrderDetail"].Rows.Count);
    }

    [Fact]
    public void SeparateQueriesGiveTheSameRelatedTablesWithJoinsAndWithSubqueries()
    {
        DataSet joins = new Customer().GetData_UsingSeparateQueriesUsingJoins("sa", "");
        DataSet subqueries = new Customer().GetData_UsingSeparateQueriesWithSubqueries("sa", "");

        foreach (DataSet set in new[] { joins, subqueries })
        {
            Assert.Equal(new[] { "LAKES", "PINES" }, Rows(set.Tables["Customer"], "CustomerID"));
            Assert.Equal(new[] { "LAKES 10002", "LAKES 10005", "PINES 10001", "PINES 10004" },
                Rows(set.Tables["Order"], "CustomerID", "OrderID"));
            // Index 1 is PINES because the assertion above fixes the order LAKES, PINES;
            // GetChildRows finds children only if the relations Customer2Order and
            // Order2OrderDetail exist in the DataSet.
            DataRow pines = set.Tables["Customer"].Rows[1];
            Assert.Equal(new[] { 10001, 10004 }, pines.GetChildRows("Customer2Order").Select(o => Convert.ToInt32(o["OrderID"])));
            // Index 3 is order 10004, by the row order checked above.
            DataRow order10004 = set.Tables["Order"].Rows[3];
            Assert.Equal(new[] { 3, 7 }, order10004.GetChildRows("Order2OrderDetail").Select(d => Convert.ToInt32(d["ProductID"])));
        }
        string[] detailColumns = { "OrderID", "ProductID", "UnitPrice", "Quantity" };
        // Both sides are sorted first, so the two loaders must return the same detail rows but
        // need not return them in the same order.
        Assert.Equal(Rows(joins.Tables["OrderDetail"], detailColumns).OrderBy(row => row),
            Rows(subqueries.Tables["OrderDetail"], detailColumns).OrderBy(row => row));
        Assert.Equal(8, joins.Tables["OrderDetail"].Rows.Count);
    }

    [Fact]
    public void AFailedLoadIsAppendedToTheDaysLogAndThrownWrapped()
    {
        // A fresh empty folder holds no catalog script, so reading the script throws
        // FileNotFoundException, which the loader must wrap.
        string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName;
        Environment.SetEnvironmentVariable("SQL_DATA_DIR", folder);
        string workingDirectory = Environment.CurrentDirectory;
        // The log is expected under the working directory, so the working directory is moved into
        // the temp folder and put back in finally, since the current directory is shared by the
        // whole process.
        Environment.CurrentDirectory = folder;
        try
        {
            Exception error = Assert.Throws<Exception>(() => new Customer().GetData_UsingSeparateQueriesUsingJoins("bob", "secret"));

            Assert.StartsWith("Error occurred at ", error.Message);
            Assert.EndsWith(" from user bob\n\ncustom description goes here", error.Message);
            Assert.IsType<FileNotFoundException>(error.InnerException);
            Assert.Equal("[Customer].[public DataSet GetData_UsingSeparateQueriesUsingJoins(string sUserName, string sPassword)]", error.Source);
            // The expected name starts with c:\ followed by the month, day and year, and the test
            // looks for it as a file of that name inside the temp folder.
            string log = Path.Combine(folder, "c:\\" + DateTime.Now.ToString("MM-dd-yyyy-") + "Exception.log");
            Assert.Equal(error.Message + Environment.NewLine, File.ReadAllText(log));

            // A log that can't be written still leaves the wrapped error to the caller.
            File.Delete(log);
            // A directory in the log's place makes writing the log fail.
            Directory.CreateDirectory(log);
            error = Assert.Throws<Exception>(() => new Customer().GetData_Using1Query("bob", "secret"));
            Assert.IsType<FileNotFoundException>(error.InnerException);
        }
        finally
        {
            Environment.CurrentDirectory = workingDirectory;
        }
    }
}
