/*
 * Stand-in for the accounting system's print engine (a renderer of its print designs). Execute
 * takes the print ("Standard:<id>" or "Uzytkownika:<id>"), a filter that selects one document
 * ("TrN_TrNID = n") and the PDF path, and writes a plain one-page PDF of the document from the
 * database: header, lines and the parameters given through AddCode ("NAME=value").
 */
namespace MelnoRio
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Globalization;
    using System.IO;
    using System.Runtime.InteropServices;
    using System.Text;

    [ProgId("CDN.PrintTool")]
    public class PrintToolStandIn : PrintTool
    {
        internal LoginClass Login;
        private readonly List<string> parametry = new List<string>();

        public void AddCode(string szCode) { parametry.Add(szCode); }

        public object Execute(string szProgId, object vWhere, string szCmd)
        {
            var id = LoginClass.Tabela(Login.Polaczenie, "SELECT TrN_TrNID FROM CDN.TraNag WHERE " + vWhere);
            if (id.Rows.Count != 1) throw new COMException("Filtr nie wskazuje jednego dokumentu: " + vWhere);
            var d = Dokument.Czytaj(Login, id.Rows[0][0]);
            var linie = new List<string>
            {
                "Dokument " + d.Naglowek["TrN_NumerPelny"] + " z dnia " + ((DateTime)d.Naglowek["TrN_DataDok"]).ToString("yyyy-MM-dd"),
                "Kontrahent: " + d.Naglowek["Knt_Kod"], "Wydruk: " + szProgId, ""
            };
            foreach (DataRow p in d.Pozycje.Rows)
                linie.Add(string.Format(CultureInfo.InvariantCulture, "{0}. {1}  {2} x {3:0.00}", p["Lp"], p["Nazwa"], p["Ilosc"], p["Cena"]));
            linie.Add("");
            linie.AddRange(parametry);
            File.WriteAllBytes(szCmd, Pdf(linie));
            return true;
        }

        /// <summary>One A4 page of Helvetica text lines.</summary>
        private static byte[] Pdf(List<string> linie)
        {
            var tresc = new StringBuilder("BT /F1 11 Tf 50 800 Td 14 TL\n");
            foreach (var l in linie)
                tresc.Append('(').Append(l.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)")).Append(") Tj T*\n");
            tresc.Append("ET");
            var kodowanie = Encoding.GetEncoding(1252, new EncoderReplacementFallback("?"), DecoderFallback.ReplacementFallback);
            var strumien = kodowanie.GetBytes(tresc.ToString());
            var obiekty = new[]
            {
                "<< /Type /Catalog /Pages 2 0 R >>",
                "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 5 0 R >> >> /Contents 4 0 R >>",
                null,
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>"
            };
            var pdf = new MemoryStream();
            void Pisz(string s) { var b = Encoding.ASCII.GetBytes(s); pdf.Write(b, 0, b.Length); }
            Pisz("%PDF-1.4\n");
            var pozycje = new long[obiekty.Length];
            for (int i = 0; i < obiekty.Length; i++)
            {
                pozycje[i] = pdf.Position;
                if (obiekty[i] != null) { Pisz((i + 1) + " 0 obj\n" + obiekty[i] + "\nendobj\n"); continue; }
                Pisz((i + 1) + " 0 obj\n<< /Length " + strumien.Length + " >>\nstream\n");
                pdf.Write(strumien, 0, strumien.Length);
                Pisz("\nendstream\nendobj\n");
            }
            long xref = pdf.Position;
            Pisz("xref\n0 " + (obiekty.Length + 1) + "\n0000000000 65535 f \n");
            foreach (var p in pozycje) Pisz(p.ToString("0000000000") + " 00000 n \n");
            Pisz("trailer\n<< /Size " + (obiekty.Length + 1) + " /Root 1 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
            return pdf.ToArray();
        }

    }
}
