/*
 * Keeps a shared static SqlConnection and connection string. connect() closes that connection if
 * it is open, reloads RMSLiveConnectionString from the configuration and returns it.
 */
using System;
using System.Data.SqlClient;
using System.Configuration;

public class Connection
{
    public static SqlConnection con = new SqlConnection();
    public static string connection = "";

    public static String connect()
    {
        if (con.State == System.Data.ConnectionState.Open)
        {
            con.Close();
        }
        connection = ConfigurationManager.ConnectionStrings["RMSLiveConnectionString"].ToString();
        return connection;
    }
}
