/*
 * Writes invoice header rows to the InvoiceMaster table through SQLCEHelper. An InvMaster instance
 * holds the header values as public fields. InsertInvMaster builds an INSERT from those fields
 * plus the session's OrgID and BLID, then returns the new row's ID. UpdateInvMaster rewrites the
 * editable columns of an existing row. Each statement is built as text, and string fields pass
 * through SqlText first.
 */
using System;
using System.Web;
using System.Windows.Forms;
using System.Data;
using System.Data.Common;
using System.Drawing.Printing;
using System.Data.SqlServerCe;
using Microsoft.Reporting.WinForms;

namespace ObdeRo.App_Code
{
    public class InvMaster
    {
        public int ID;
        public string InvType;
        public string InvNo;
        public string InvDate;
        public string InvTime;
        public int TableID;
        public int Customer;
        public int PayMode;
        public string PayStatus;
        public string PayType;
        public decimal TotalQty;
        public decimal TaxValue;
        public decimal DiscountValue;
        public decimal Gratuity;
        public decimal TotalValue;
        public decimal GrandTotal;
        public decimal Tendered;
        public decimal Returned;
        public int Cashier;
        public int Register;
        public int Location;
        public bool InvStatus;

        public InvMaster()
        {
        }

        /// <summary>
        /// Doubles every single quote so the value can sit inside a quoted SQL literal, e.g. O'Neil
        /// becomes O''Neil. A null is returned as is, and string concatenation then writes it as an
        /// empty string.
        /// </summary>
        private static string SqlText(string value)
        {
            return value == null ? value : value.Replace("'", "''");
        }

        /// <summary>
        /// The values come from this instance's fields. Once the insert reports at least one
        /// affected row, the highest ID in InvoiceMaster is taken as the row just added and
        /// returned; otherwise the result is 0. Bools are written as True or False.
        /// </summary>
        public int InsertInvMaster(InvMaster ObjInvMaster)
        {
            int InvIDIns = 0;



            string InsInMaster = "INSERT INTO InvoiceMaster (OrgID,BLID,InvType,InvNo,InvDate,InvTime,Customer,PayMode,PayStatus,TotalQty,TaxValue,DiscountValue,Gratuity,TotalValue,GrandTotal,Tendered,Returned,Cashier,InvStatus) " +
                "VALUES ('" + SessionVariables.OrgID + "','" + SessionVariables.BLID + "','" + SqlText(InvType) + "','" + SqlText(InvNo) + "','" + SqlText(InvDate) + "','" + SqlText(InvTime) + "','" + Customer + "','" + PayMode + "','" + SqlText(PayStatus) + "','" + TotalQty + "','" + TaxValue + "','" + DiscountValue + "','" + Gratuity + "','" + TotalValue + "','" + GrandTotal + "','" + Tendered + "','" + Returned + "','" + Cashier + "','" + InvStatus + "')";
            int Created = SQLCEHelper.InsertRecord(InsInMaster);
            if (Created > 0)
            {
                string GetInvID = "SELECT MAX(ID) FROM InvoiceMaster";
                DataTable DTGetInvID = SQLCEHelper.GetDTRecord(GetInvID);
                if (DTGetInvID.Rows.Count > 0)
                {
                    InvIDIns = Convert.ToInt32(DTGetInvID.Rows[0][0]);
                }
            }

            return InvIDIns;
        }

        /// <summary>
        /// Sets the type, customer, payment, total, cashier and status columns from this instance's
        /// fields on the row whose ID matches InvID. InvNo, InvDate, InvTime, OrgID and BLID keep
        /// their inserted values.
        /// </summary>
        public void UpdateInvMaster(InvMaster ObjInvMaster, int InvID)
        {
            string UpdSale = "UPDATE InvoiceMaster SET InvType='" + SqlText(InvType) + "',Customer='" + Customer + "',PayMode='" + PayMode + "',PayStatus='" + SqlText(PayStatus) + "',TotalQty='" + TotalQty + "',TaxValue='" + TaxValue + "',DiscountValue='" + DiscountValue + "',Gratuity='" + Gratuity + "',TotalValue='" + TotalValue + "',GrandTotal='" + GrandTotal + "',Tendered='" + Tendered + "',Returned='" + Returned + "',Cashier='" + Cashier + "',InvStatus='" + InvStatus + "' WHERE ID LIKE '" + InvID + "'";
            int Upded = SQLCEHelper.UpdateRecord(UpdSale);
        }
    }
}
