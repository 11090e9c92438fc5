/*
 * Calls each of DBXML's three ways of fetching one Northwind customer as XML and checks the shape
 * each one returns: a DataSet document, bare row elements, or rows inside a Customers root.
 */
using System.Xml;
using Xunit;

// Against the SQL Server stand-in that test.sh starts, with the web client's SQL login.
public class DBXMLTests
{
    const string Connection = "server=localhost;uid=sa;pwd=;database=northwind";
    readonly DBXML dbxml = new DBXML();

    [Fact]
    public void AdoNetGivesTheCustomersDataSetXml()
    {
        XmlDocument doc = new XmlDocument();
        doc.LoadXml(dbxml.ExecuteADONetSelect("ALFKI", Connection));
        Assert.Equal("Alfreds Futterkiste", doc.SelectSingleNode("/NewDataSet/Customers/CompanyName").InnerText);
    }

    [Fact]
    public void DataReaderGivesTheServersRawRow()
    {
        string xml = dbxml.ExecuteSqlDataReaderSelect("GEWIN", Connection);
        Assert.StartsWith("<row CustomerID=\"GEWIN\" CompanyName=\"Gewinn &amp; Söhne\"", xml);
        Assert.DoesNotContain("Fax=", xml);
    }

    [Theory]
    [InlineData(true)]
    [InlineData(false)]
    public void SqlXmlWrapsTheRowInCustomers(bool clientSide)
    {
        XmlDocument doc = new XmlDocument();
        // The SQLXML path takes an OLE DB connection string, hence the added provider, and
        // client-side and server-side XML must give the same document.
        doc.LoadXml(dbxml.ExecuteSqlXmlSelect("ALFKI", "Provider=SQLOLEDB;" + Connection, clientSide));
        XmlElement row = (XmlElement)doc.SelectSingleNode("/Customers/row");
        Assert.Equal("Alfreds Futterkiste", row.GetAttribute("CompanyName"));
        Assert.False(row.HasAttribute("Region"));
    }

    [Fact]
    public void AnUnknownIdGivesAnEmptyResult()
    {
        // An unknown ID still yields a value from each method rather than null: an empty
        // NewDataSet, an empty string, or the bare root.
        Assert.Equal("<NewDataSet />", dbxml.ExecuteADONetSelect("NOONE", Connection));
        Assert.Equal("", dbxml.ExecuteSqlDataReaderSelect("NOONE", Connection));
        Assert.Equal("<Customers></Customers>", dbxml.ExecuteSqlXmlSelect("NOONE", "Provider=SQLOLEDB;" + Connection, true));
    }
}
