/*
 * Lets the user time one of three DBXML queries for a fixed customer against the northwind
 * database on SERVERNAME. It prints the returned string and the elapsed ticks, and repeats while
 * the user answers "y".
 */
using System;
using System.Windows.Forms;
using System.Data.OleDb;
using System.Data.SqlClient; 
using System.Xml.Xsl; 

public class main
{

    private static string SERVERNAME = "localhost";
	
    [STAThread()]
    static void Main(string[] args)
    {
        // Only the SQLXML path uses this OLE DB string, which names the SQLOLEDB provider; the
        // other two paths use the string without Provider.
        string sqlConString = "Provider=SQLOLEDB;server=" + SERVERNAME + ";Trusted_Connection=yes;database=northwind";
		string constring = "server=" + SERVERNAME + ";Trusted_Connection=yes;database=northwind";
        string retVal = "";
        long tStart = 0;
        long tEnd = 0;
        string input = "";
        int selection = 0;
        bool clientSide = true;
		DBXML dbxml = new DBXML();
		string customerID = "GEWIN";
        try
        {
            while(true)
            {
                //Read selection
                Console.WriteLine("press 1 for ADO.Net, 2 for SQLDataReader, 3 for SQLXML");
                input = Console.ReadLine();
                // Non-numeric input makes ToInt32 throw, which jumps to the outer catch and ends
                // the loop.
                selection = System.Convert.ToInt32(input);

				switch(selection)
				{
					case 1:
						tStart = DateTime.Now.Ticks;
						retVal = dbxml.ExecuteADONetSelect(customerID, constring);
						tEnd = DateTime.Now.Ticks;							
						break;
					case 2:
						tStart = DateTime.Now.Ticks;
						retVal = dbxml.ExecuteSqlDataReaderSelect(customerID, constring);
						tEnd = DateTime.Now.Ticks;							
						break;
					case 3:
						tStart = DateTime.Now.Ticks;
						retVal = dbxml.ExecuteSqlXmlSelect(customerID, sqlConString, clientSide);
						tEnd = DateTime.Now.Ticks;	
						break;
					// Here retVal and both tick values keep their previous values, so the last
					// result and time are printed again, or empty and 0 on the first pass.
					default:
						Console.WriteLine("That is not a valid selection");
						break;
				}

                //Write the result and the time it took to execute this function
                Console.WriteLine(retVal);
                // The difference is in 100-nanosecond ticks; for example, 2500000 is 0.25 seconds.
                Console.WriteLine(tEnd-tStart);

                //Repeat?
                Console.WriteLine();
                Console.WriteLine("Press y to run this test again");
                input = Console.ReadLine();
                // Any answer other than exactly lowercase "y" exits.
                if(input != "y")
                    break;
            }
    
        }
        catch(Exception ex)
        {
            Console.WriteLine(ex.ToString());
            // Waits for Enter so the error stays visible before the program ends.
            Console.ReadLine();
        }
    }
}
