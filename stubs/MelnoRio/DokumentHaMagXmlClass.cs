/*
 * Stand-in for the accounting system's XML exporter of trade documents (a COM class of its
 * import/export library, ProgId DBImp.DokumentHaMagXml). Writes the document's header and lines,
 * read from the database of the login it is given, to an XML file.
 */
namespace OP_DBIMPLib
{
    using System;
    using System.Data;
    using System.Runtime.InteropServices;
    using System.Xml;
    using MelnoRio;

    [ProgId("DBImp.DokumentHaMagXml")]
    public class DokumentHaMagXmlClass : DokumentHaMagXml
    {
        public ILogin Login { set; private get; }

        public void ZapiszXml(int lTrNID, string sPlik, string sOpcje)
        {
            var d = Dokument.Czytaj((LoginClass)Login, lTrNID);
            using (var x = XmlWriter.Create(sPlik, new XmlWriterSettings { Indent = true }))
            {
                x.WriteStartElement("DOKUMENT");
                x.WriteElementString("NUMER", d.Naglowek["TrN_NumerPelny"].ToString());
                x.WriteElementString("DATA", ((DateTime)d.Naglowek["TrN_DataDok"]).ToString("yyyy-MM-dd"));
                x.WriteElementString("KONTRAHENT", d.Naglowek["Knt_Kod"].ToString());
                x.WriteElementString("KOREKTA", d.Naglowek["TrN_Korekta"].ToString());
                x.WriteStartElement("POZYCJE");
                foreach (DataRow p in d.Pozycje.Rows)
                {
                    x.WriteStartElement("POZYCJA");
                    foreach (DataColumn c in d.Pozycje.Columns)
                        x.WriteElementString(c.ColumnName.ToUpperInvariant(), Convert.ToString(p[c], System.Globalization.CultureInfo.InvariantCulture));
                    x.WriteEndElement();
                }
                x.WriteEndElement();
                x.WriteEndElement();
            }
        }
    }
}

namespace MelnoRio
{
    using System.Data;
    using System.Runtime.InteropServices;

    /// <summary>A trade document as both stand-ins read it: header row and lines.</summary>
    internal class Dokument
    {
        public DataRow Naglowek;
        public DataTable Pozycje;

        public static Dokument Czytaj(LoginClass login, object id)
        {
            var n = LoginClass.Tabela(login.Polaczenie, "SELECT TrN_TrNID, TrN_NumerPelny, TrN_DataDok, TrN_Korekta, Knt_Kod FROM CDN.TraNag JOIN CDN.Kontrahenci ON Knt_KntId = TrN_PodID WHERE TrN_TrNID = @id", "@id", id);
            if (n.Rows.Count == 0) throw new COMException("Brak dokumentu o identyfikatorze " + id);
            return new Dokument
            {
                Naglowek = n.Rows[0],
                Pozycje = LoginClass.Tabela(login.Polaczenie, "SELECT TrE_Lp AS Lp, TrE_TwrNazwa AS Nazwa, TrE_Ilosc AS Ilosc, TrE_Cena AS Cena FROM CDN.TraElem WHERE TrE_TrNID = @id ORDER BY TrE_Lp", "@id", id)
            };
        }
    }
}
