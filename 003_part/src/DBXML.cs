/*
 * Fetches the customer whose CustomerID matches as an XML string, in three ways: serializing a
 * filled DataSet, concatenating SQL Server FOR XML RAW output read through a data reader, or
 * running that FOR XML query through SqlXml under a root tag. Each method builds its own
 * connection or command, and no state is shared between calls.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using Microsoft.Data.SqlXml;
using System.Xml;
using System.Xml.Xsl;
using System.Text;

public class DBXML
{
    public string ExecuteADONetSelect(string CustomerID, string ConnectionString)
    {
        SqlConnection conn = new SqlConnection(ConnectionString);

        SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM customers " +
            "WHERE CustomerID = @CustomerID", conn);
        da.SelectCommand.Parameters.Add("@CustomerID", SqlDbType.Char, 5,
            "CustomerID");
        da.SelectCommand.Parameters["@CustomerID"].Value = CustomerID;

        DataSet ds = new DataSet();
        // The table is named "Customers", so that name becomes each row's element in the GetXml
        // output.
        da.Fill(ds,"Customers");
        conn.Close();
        return ds.GetXml();
    }

    public string ExecuteSqlDataReaderSelect(string CustomerID, 
        string ConnectionString)
    {
        SqlDataReader reader = null;
        SqlConnection conn = new SqlConnection(ConnectionString);
        SqlCommand cmd = new SqlCommand("SELECT * FROM Customers " +
            "WHERE CustomerID = @CustomerID FOR XML RAW",conn);
        cmd.CommandType = System.Data.CommandType.Text;
        cmd.Parameters.Add("@CustomerID", SqlDbType.Char, 5,"CustomerID");
        cmd.Parameters["@CustomerID"].Value = CustomerID;
        conn.Open();
        reader = cmd.ExecuteReader(CommandBehavior.CloseConnection);
        StringBuilder XmlString = new StringBuilder(8192);
        // FOR XML output may arrive split across several rows, so each non-null piece is appended
        // in order; the result has no root element.
        while (reader.Read())
            if (!reader.IsDBNull(0)) XmlString.Append(reader.GetString(0));
        reader.Close();
        conn.Close();
        return XmlString.ToString();
    }

    public string ExecuteSqlXmlSelect(string CustomerID, 
        string ConnectionString, bool ClientSide)
    {
        SqlXmlCommand SqlXmlCmd = 
            new SqlXmlCommand(ConnectionString);
        // The root tag wraps the raw row elements so XmlDocument can load them as one document.
        SqlXmlCmd.RootTag = "Customers";
        SqlXmlCmd.ClientSideXml = ClientSide;
        SqlXmlCmd.CommandText = "SELECT * FROM Customers WHERE CustomerID = ? " +
            "FOR XML RAW";
        SqlXmlParameter param = SqlXmlCmd.CreateParameter();
        param.Value = CustomerID;
        using (XmlReader xr = SqlXmlCmd.ExecuteXmlReader())
        {
            XmlDocument xd = new XmlDocument();
            xd.Load(xr);
            return xd.OuterXml;
        }
    }
}
