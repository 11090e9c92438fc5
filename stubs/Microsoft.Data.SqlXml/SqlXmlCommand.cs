// Stand-in for SQLXML's managed classes (Microsoft.Data.SqlXml), which no registry serves and
// which drive SQL Server's OLE DB provider. Only the members DBXML calls, doing the work through
// System.Data.SqlClient: the OLE DB Provider part of the connection string is dropped, each "?"
// is bound in order to the parameters created, and RootTag wraps the rows. With ClientSideXml the
// query runs without its FOR XML RAW and the <row/> elements are written here; otherwise the
// server's XML is read.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Globalization;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml;

namespace Microsoft.Data.SqlXml
{
    public class SqlXmlParameter
    {
        public object Value;
    }

    public class SqlXmlCommand
    {
        private readonly string m_ConnectionString;
        private readonly List<SqlXmlParameter> m_Parameters = new List<SqlXmlParameter>();

        public SqlXmlCommand(string ConnectionString)
        {
            m_ConnectionString = Regex.Replace(ConnectionString, @"(^|;)\s*Provider\s*=[^;]*;?", "$1", RegexOptions.IgnoreCase);
        }

        public string RootTag { get; set; }

        public bool ClientSideXml { get; set; }

        public string CommandText { get; set; }

        public SqlXmlParameter CreateParameter()
        {
            SqlXmlParameter parameter = new SqlXmlParameter();
            m_Parameters.Add(parameter);
            return parameter;
        }

        public XmlReader ExecuteXmlReader()
        {
            Regex forXml = new Regex(@"\s+FOR\s+XML\s+RAW\s*$", RegexOptions.IgnoreCase);
            string sql = ClientSideXml ? forXml.Replace(CommandText, "") : CommandText;
            StringBuilder xml = new StringBuilder();
            using (SqlConnection conn = new SqlConnection(m_ConnectionString))
            using (SqlCommand cmd = new SqlCommand(BindPositional(sql, m_Parameters.Count), conn))
            {
                for (int i = 0; i < m_Parameters.Count; i++)
                    cmd.Parameters.AddWithValue("@p" + (i + 1), m_Parameters[i].Value ?? DBNull.Value);
                conn.Open();
                using (SqlDataReader reader = cmd.ExecuteReader())
                using (XmlWriter writer = XmlWriter.Create(xml, new XmlWriterSettings { OmitXmlDeclaration = true, ConformanceLevel = ConformanceLevel.Fragment }))
                {
                    if (RootTag != null) writer.WriteStartElement(RootTag);
                    if (ClientSideXml)
                    {
                        while (reader.Read())
                        {
                            writer.WriteStartElement("row");
                            for (int i = 0; i < reader.FieldCount; i++)
                                if (!reader.IsDBNull(i))
                                    writer.WriteAttributeString(XmlConvert.EncodeLocalName(reader.GetName(i)),
                                        Convert.ToString(reader.GetValue(i), CultureInfo.InvariantCulture));
                            writer.WriteEndElement();
                        }
                    }
                    else
                    {
                        StringBuilder raw = new StringBuilder();
                        while (reader.Read())
                            if (!reader.IsDBNull(0)) raw.Append(reader.GetString(0));
                        writer.WriteRaw(raw.ToString());
                    }
                    if (RootTag != null) writer.WriteFullEndElement();
                }
            }
            return XmlReader.Create(new StringReader(xml.ToString()), new XmlReaderSettings { ConformanceLevel = ConformanceLevel.Fragment });
        }

        // Each "?" outside quotes becomes @p1, @p2, ... in order.
        private static string BindPositional(string sql, int count)
        {
            StringBuilder bound = new StringBuilder();
            bool quoted = false;
            int next = 1;
            foreach (char c in sql)
            {
                if (c == '\'') quoted = !quoted;
                if (c == '?' && !quoted && next <= count) bound.Append("@p").Append(next++);
                else bound.Append(c);
            }
            return bound.ToString();
        }
    }
}
