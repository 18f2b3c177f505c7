/*
 * Holds application-wide values as static fields behind static get/set properties, so every form
 * in the process reads and writes one shared copy instead of passing values to each other. A value
 * stays until some caller overwrites it, and nothing here resets or checks it. Callers must set a
 * value before another part reads it, as ReceivePrints does when it reads ReceiveNo on load and
 * parses it as an integer.
 */
namespace ObdeRo.App_Code
{
    /// <summary>
    /// With no access modifier the class is internal to its assembly, and since every member is
    /// static it is used without creating an instance.
    /// </summary>
    class SessionVariables
    {
        /// <summary>
        /// Until first set, each backing field holds its type default: strings null, int 0, double
        /// 0.0, decimal 0m, bool false. A getter read before any set returns that default.
        /// </summary>
        static string _OrgID;
        static string _BLID;
        static string _WorkingShift;
        static string _EmpID;
        static string _LockEmpID;
        /// <summary>
        /// CustID is an int, unlike the string IDs around it, so an unset value reads as 0 rather
        /// than null.
        /// </summary>
        static int _CustID;
        static string _BillingType;
        static string _Token;
        static string _InvID;
        static string _ItemCart;
        static string _PrintInvCode;
        static string _MergeInvoice;
        static string _CardReceipt;
        static string _OpenAuth;
        static string _AuthAmt;
        static string _EmpEndShiftTime;
        static int _StartSplash;
        static string _CardType;
        /// <summary>
        /// Numeric values use mixed types: CardPayValue, IUCurrPrice and IUNewPrice are double,
        /// while ReserveAmtValue, EmpPurDis and SafeAmtValue are decimal, so moving a value between
        /// the two groups needs an explicit cast.
        /// </summary>
        static double _CardPayValue;
        static string _TaskFileData;
        static string _TaskType;
        /// <summary>
        /// ReceiveNo holds a number as text; ReceivePrints passes it to int.Parse, so it must be a
        /// whole-number string such as "15" before that form loads.
        /// </summary>
        static string _ReceiveNo;
        static bool _UseItemBox;
        static int _BoxQty;
        static string _OfflineCardToken;
        static string _OfflineCardAmt;
        static decimal _ReserveAmtValue;
        static bool _EmpPurchase;
        static int _EmpPurID;
        static decimal _EmpPurDis;
        static string _EmpPurCard;
        static decimal _SafeAmtValue;
        static string _IUID;
        static double _IUBoxCount;
        static double _IUCurrPrice;
        static double _IUNewPrice;

        #region Get Set Properties

        /// <summary>
        /// Every property is a plain pass-through to its field, with no checks, change events or
        /// locking. The last value written by any caller, null included, is what the next reader
        /// gets.
        /// </summary>
        public static string OrgID
        {
            get { return _OrgID; }
            set { _OrgID = value; }
        }

        public static string BLID
        {
            get { return _BLID; }
            set { _BLID = value; }
        }

        public static string WorkingShift
        {
            get { return _WorkingShift; }
            set { _WorkingShift = value; }
        }

        public static string EmpID
        {
            get { return _EmpID; }
            set { _EmpID = value; }
        }

        public static string LockEmpID
        {
            get { return _LockEmpID; }
            set { _LockEmpID = value; }
        }

        public static int CustID
        {
            get { return _CustID; }
            set { _CustID = value; }
        }

        public static string BillingType
        {
            get { return _BillingType; }
            set { _BillingType = value; }
        }

        public static string Token
        {
            get { return _Token; }
            set { _Token = value; }
        }

        public static string InvID
        {
            get { return _InvID; }
            set { _InvID = value; }
        }

        public static string ItemCart
        {
            get { return _ItemCart; }
            set { _ItemCart = value; }
        }

        public static string PrintInvCode
        {
            get { return _PrintInvCode; }
            set { _PrintInvCode = value; }
        }

        public static string MergeInvoice
        {
            get { return _MergeInvoice; }
            set { _MergeInvoice = value; }
        }

        public static string CardReceipt
        {
            get { return _CardReceipt; }
            set { _CardReceipt = value; }
        }

        public static string OpenAuth
        {
            get { return _OpenAuth; }
            set { _OpenAuth = value; }
        }

        public static string AuthAmt
        {
            get { return _AuthAmt; }
            set { _AuthAmt = value; }
        }
        
        public static string EmpEndShiftTime
        {
            get { return _EmpEndShiftTime; }
            set { _EmpEndShiftTime = value; }
        }

        public static int StartSplash
        {
            get { return _StartSplash; }
            set { _StartSplash = value; }
        }
        public static string CardType
        {
            get { return _CardType; }
            set { _CardType = value; }
        }

        public static double CardPayValue
        {
            get { return _CardPayValue; }
            set { _CardPayValue = value; }
        }
                
        public static string TaskFileData
        {
            get { return _TaskFileData; }
            set { _TaskFileData = value; }
        }

        public static string TaskType
        {
            get { return _TaskType; }
            set { _TaskType = value; }
        }

        /// <summary>
        /// Read by ReceivePrints_Load: null there makes int.Parse throw ArgumentNullException, and
        /// non-numeric text makes it throw FormatException.
        /// </summary>
        public static string ReceiveNo
        {
            get { return _ReceiveNo; }
            set { _ReceiveNo = value; }
        }

        /// <summary>
        /// UseItemBox and BoxQty are separate fields, and setting one does not change the other; a
        /// caller that clears UseItemBox leaves the last BoxQty in place.
        /// </summary>
        public static bool UseItemBox
        {
            get { return _UseItemBox; }
            set { _UseItemBox = value; }
        }

        public static int BoxQty
        {
            get { return _BoxQty; }
            set { _BoxQty = value; }
        }

        public static string OfflineCardToken
        {
            get { return _OfflineCardToken; }
            set { _OfflineCardToken = value; }
        }

        public static string OfflineCardAmt
        {
            get { return _OfflineCardAmt; }
            set { _OfflineCardAmt = value; }
        }

        public static decimal ReserveAmtValue
        {
            get { return _ReserveAmtValue; }
            set { _ReserveAmtValue = value; }
        }

        /// <summary>
        /// EmpPurchase, EmpPurID, EmpPurDis and EmpPurCard are likewise independent, so setting
        /// EmpPurchase to false does not zero the other three.
        /// </summary>
        public static bool EmpPurchase
        {
            get { return _EmpPurchase; }
            set { _EmpPurchase = value; }
        }

        public static int EmpPurID
        {
            get { return _EmpPurID; }
            set { _EmpPurID = value; }
        }

        public static decimal EmpPurDis
        {
            get { return _EmpPurDis; }
            set { _EmpPurDis = value; }

        }

        public static string EmpPurCard
        {
            get { return _EmpPurCard; }
            set { _EmpPurCard = value; }
        }

        public static decimal SafeAmtValue
        {
            get { return _SafeAmtValue; }
            set { _SafeAmtValue = value; }
        }

        /// <summary>
        /// IUID is a string while IUBoxCount, IUCurrPrice and IUNewPrice are double, so these four
        /// read as null and 0.0 until set.
        /// </summary>
        public static string IUID
        {
            get { return _IUID; }
            set { _IUID = value; }
        }

        public static double IUBoxCount
        {
            get { return _IUBoxCount; }
            set { _IUBoxCount = value; }
        }

        public static double IUCurrPrice
        {
            get { return _IUCurrPrice; }
            set { _IUCurrPrice = value; }
        }

        public static double IUNewPrice
        {
            get { return _IUNewPrice; }
            set { _IUNewPrice = value; }
        }

        #endregion
    }
}
