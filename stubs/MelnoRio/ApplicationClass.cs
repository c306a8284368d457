/*
 * Stand-in for the accounting system's COM objects (application, login, session), which need the
 * accounting system installed on Windows. Plain classes implementing the interop interfaces: the
 * login checks the operator and password against CDN.Operatorzy of the company's database,
 * reached with the connection string in MelnoRio.conn of the current folder (the accounting
 * system's folder), where {0} stands for the company. Members nobody calls throw
 * NotSupportedException.
 */
namespace MelnoRio
{
    using System;
    using System.Data;
    using System.Data.SqlClient;
    using System.IO;
    using System.Linq;
    using System.Runtime.InteropServices;

    public class ApplicationClass : Application
    {
        private bool zablokowana;

        public void LockApp(int lFlags, int lTimeout) { zablokowana = true; }

        public void UnlockApp() { zablokowana = false; }

        public ILogin Login(string sOperator, string sPassword, string sCompany)
        {
            if (!zablokowana) throw new InvalidOperationException("Aplikacja nie jest zablokowana (LockApp).");
            var polaczenie = string.Format(File.ReadAllText("MelnoRio.conn").Trim(), sCompany);
            DataTable t;
            try
            {
                t = LoginClass.Tabela(polaczenie, "SELECT Ope_Haslo FROM CDN.Operatorzy WHERE Ope_Kod = @kod", "@kod", sOperator);
            }
            catch (SqlException ex)
            {
                throw new COMException("Nie można otworzyć firmy " + sCompany + ": " + ex.Message);
            }
            if (t.Rows.Count == 0 || t.Rows[0][0].ToString() != sPassword)
                throw new COMException("Błędny operator lub hasło: " + sOperator);
            return new LoginClass(polaczenie, this);
        }
    }

    public class LoginClass : ILogin
    {
        internal readonly string Polaczenie;
        private readonly Application aplikacja;

        internal LoginClass(string polaczenie, Application aplikacja)
        {
            Polaczenie = polaczenie;
            this.aplikacja = aplikacja;
        }

        /// <summary>Runs a query with its values as parameters (name, value, name, value, ...).</summary>
        internal static DataTable Tabela(string polaczenie, string sql, params object[] parametry)
        {
            using (var a = new SqlDataAdapter(sql, polaczenie))
            {
                for (int i = 0; i < parametry.Length; i += 2)
                    a.SelectCommand.Parameters.AddWithValue((string)parametry[i], parametry[i + 1]);
                var t = new DataTable();
                a.Fill(t);
                return t;
            }
        }

        public AdoSession CreateSession() => new AdoSessionClass(this);

        public Application Application => aplikacja;

        /// <summary>Makes the class whose ProgId attribute or full name is sClassName.</summary>
        public object CreateObject(string sClassName)
        {
            var typ = AppDomain.CurrentDomain.GetAssemblies().SelectMany(a => a.GetTypes())
                .FirstOrDefault(t => t.FullName == sClassName || t.GetCustomAttributes(typeof(ProgIdAttribute), false).Cast<ProgIdAttribute>().Any(p => p.Value == sClassName));
            if (typeof(Application).IsAssignableFrom(typ) || typ == null || typ.IsInterface)
                throw new COMException("Nie można utworzyć obiektu " + sClassName);
            var obiekt = Activator.CreateInstance(typ);
            if (obiekt is PrintToolStandIn druk) druk.Login = this;
            return obiekt;
        }

        public RensaTo.Dictionary Variables => throw new NotSupportedException();
        public ADODB.Connection GetConnection(int bConfig = 0) => throw new NotSupportedException();
        public void PushBackConnection(ADODB.Connection pCN, int bConfig) => throw new NotSupportedException();
        public IFirm Firm => throw new NotSupportedException();
        public int OperatorID => throw new NotSupportedException();
        public void ClearState() => throw new NotSupportedException();
        public double DateToday() => throw new NotSupportedException();
        public int StanowiskoID => throw new NotSupportedException();
        public ParametryOperatora OperatorParam => throw new NotSupportedException();
        public int this[int vIndex] { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public string get_ConfigValue(int lId) => throw new NotSupportedException();
        public void set_ConfigValue(int lId, string pVal) => throw new NotSupportedException();
        public int DBSizeLimitExceeded => throw new NotSupportedException();
        public int SQLServerVersion => throw new NotSupportedException();
        public int TablesSize => throw new NotSupportedException();
        public int TablesSizeLimitExceeded => throw new NotSupportedException();
    }

    public class AdoSessionClass : AdoSession
    {
        private readonly ILogin login;

        internal AdoSessionClass(ILogin login) { this.login = login; }

        public ILogin Login => login;
    }
}
