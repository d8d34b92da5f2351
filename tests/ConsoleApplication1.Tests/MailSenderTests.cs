/*
 * Runs the program's Main in-process after writing dBASE tables with ADODB into the test's base
 * directory, then checks the message box texts caught by Dialogs, the CSV summaries and send list
 * in a fresh temporary folder, and the mails caught by SmtpSink. Dialogs and, where used, SmtpSink
 * are opened before RunMain, so they are already listening when Main shows its box or sends.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using Xunit;

namespace ConsoleApplication1.Tests
{
    public class MailSenderTests : IDisposable
    {
        private static readonly string Folder = AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/');
        /// <summary>
        /// A fresh folder for each test instance; it is stored in datosmai as the program's output
        /// folder and removed with all its files in Dispose.
        /// </summary>
        private readonly string carpeta = Path.Combine(Path.GetTempPath(), "envio" + Guid.NewGuid().ToString("N"));

        public MailSenderTests()
        {
            // The invariant culture fixes how numbers are formatted, so expected CSV text such as
            // 1,190 does not depend on the machine's culture.
            Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture;
            Directory.CreateDirectory(carpeta);
            // Removes tables left by an earlier test, so CREATE TABLE can run again; the third
            // test relies on datosmai being absent.
            foreach (string f in new[] { "datosmai.dbf", "centroco.dbf", "123.dbf" }) File.Delete(Path.Combine(Folder, f));
        }

        public void Dispose()
        {
            Directory.Delete(carpeta, true);
        }

        private static void Sql(params string[] statements)
        {
            var cn = new ADODB.Connection();
            // The dBASE ODBC driver treats each .dbf file in DefaultDir as a table, so table 123
            // is the file 123.dbf named in datosmai.
            cn.ConnectionString = "DefaultDir=" + Folder + ";Driver={Microsoft dBASE Driver (*.dbf)}";
            cn.Open();
            var cmd = new ADODB.Command { ActiveConnection = cn };
            foreach (string s in statements)
            {
                cmd.CommandText = s;
                cmd.Execute();
            }
            cn.Close();
        }

        private static void RunMain()
        {
            // Loads the program assembly by name and calls its static Main with no arguments, so
            // its message boxes show on this thread, where Dialogs polls.
            Assembly.Load("ConsoleApplication1").GetType("ConsoleApplication1.Module1").GetMethod("Main").Invoke(null, null);
        }

        /// <summary>
        /// Builds one row of table 123 in its column order; only CELULAR, GRUPO, VALOR and DESCUE
        /// vary, and DURAC '10' matches the 10 under UNIDADES UTILIZADAS.
        /// </summary>
        private static string Line(int celular, string grupo, int valor, int descue)
        {
            return "INSERT INTO 123 values('Cliente',77,123,'76.111.111-1'," + celular + ",130512,'" + grupo + "','Item','P1','Concepto','','','','','N','10'," + valor + "," + descue + ",0,0)";
        }

        // The settings for folio table 123, the contacts' table and table 123, then the rows given.
        private void Tables(params string[] rows)
        {
            Sql("create table datosmai (mailserver varchar(50), mailorigen varchar(50), user varchar(50), pass varchar(50), asunto varchar(50), mensaje varchar(200), carpeta varchar(200), folio varchar(15))",
                "insert into datosmai values('127.0.0.1','facturas@example.com','u','p','Resumen','Adjunto su resumen','" + carpeta + "','123.dbf')",
                "create table centroco (numero number, nombre varchar(50), usuario varchar(50), campo1 varchar(50))",
                "CREATE TABLE 123 (NOMBRE VARCHAR(50), CODIGO NUMBER,FOLIO NUMBER, RUT VARCHAR(15), CELULAR NUMBER, CICLO NUMBER,GRUPO VARCHAR(55) ,ITEM VARCHAR(50), PLAN VARCHAR(3), CONCEPTO VARCHAR(50), DISCADO VARCHAR(12) NULL, DESTINO VARCHAR(20) NULL, FECHA_LLAM VARCHAR(9), HORA_LLAM VARCHAR(8) ,HORARIO VARCHAR(1), DURAC VARCHAR(20) NULL, VALOR NUMBER,DESCUE NUMBER, SOBRECA NUMBER, MARCA NUMBER)");
            Sql(rows);
        }

        [Fact]
        public void BuildsOneSummaryPerContactAndMailsIt()
        {
            // Contacts 911 and 912 share a name and address, so their lines go into one Ventas
            // summary; 914 has no address and gets no file or mail.
            Tables("insert into centroco values(911,'Ventas','Ana','ventas@example.com')",
                "insert into centroco values(912,'Ventas','Luis','ventas@example.com')",
                "insert into centroco values(913,'Finanzas','Eva','finanzas@example.com')",
                "insert into centroco values(914,'Bodega','Raul','')",
                Line(911, "01.- Plan", 1000, 0), Line(911, "09.- Otros Servicios", 500, -100),
                Line(912, "01.- Plan", 2000, 0), Line(913, "01.- Plan", 100, 0), Line(914, "01.- Plan", 300, 0));

            using (var smtp = new SmtpSink())
            using (var dialogs = new Dialogs())
            {
                RunMain();
                Assert.StartsWith("Envio Finalizado", dialogs.Texts.Single());
                string ventas = carpeta + "\\Resumen_Ventas_123.dbf.csv";
                // In the expected lines, 1000 shows as 1,190 and -100 as -119, while the Otros
                // Servicios line keeps a net of 500 and totals 400; the subtotal is 1590 = 1190 +
                // 400, and the total is 3970 = 1590 + 2380.
                Assert.Equal(new[]
                {
                    "RESUMEN CONSOLIDADO", "", "CELULAR;GRUPO;ITEM;CONCEPTO;UNIDADES UTILIZADAS;NETO;DESCUENTO;TOTAL",
                    "911;01.- Plan;Item;Concepto;10;1,190;0;1,190",
                    "911;09.- Otros Servicios;Item;Concepto;10;500;-119;400",
                    ";;;;;;SUBTOTAL;1590", "", "",
                    "912;01.- Plan;Item;Concepto;10;2,380;0;2,380",
                    ";;;;;;SUBTOTAL;2380", "", "", ";;;;;;TOTAL;3970",
                }, File.ReadAllLines(ventas));
                // The list has one line per summary, address then path, in the same order as the
                // mails.
                Assert.Equal(new[] { "ventas@example.com;" + ventas, "finanzas@example.com;" + carpeta + "\\Resumen_Finanzas_123.dbf.csv" },
                    File.ReadAllLines(Path.Combine(carpeta, "lista_envio.txt")));
                Assert.False(File.Exists(Path.Combine(carpeta, "Resumen_Bodega_123.dbf.csv")));
                Assert.Equal(2, smtp.Mails.Count);
                Assert.Contains("ventas@example.com", smtp.Mails[0]);
                Assert.Contains("Subject: Resumen", smtp.Mails[0]);
                Assert.Contains("Resumen_Ventas_123.dbf.csv", smtp.Mails[0]);
                Assert.Contains("finanzas@example.com", smtp.Mails[1]);
            }
        }

        [Fact]
        public void NamesTheSummariesThatTheServerDidNotTake()
        {
            Tables("insert into centroco values(911,'Ventas','Ana','ventas@example.com')", Line(911, "01.- Plan", 1000, 0));
            using (var dialogs = new Dialogs())
            {
                // Nothing listens on 127.0.0.1:25.
                RunMain();
                // Single also shows that a failed send opens no box of its own; the final text
                // names each unsent file, followed by ': '.
                string texto = dialogs.Texts.Single();
                Assert.StartsWith("Envio Finalizado", texto);
                Assert.Contains("\nNo se enviaron:\n" + carpeta + "\\Resumen_Ventas_123.dbf.csv: ", texto);
            }
        }

        [Fact]
        public void WithoutDatosmaiAsksForTheSettingsAndSendsNothing()
        {
            using (var smtp = new SmtpSink())
            using (var dialogs = new Dialogs())
            {
                RunMain();
                // Without datosmai, the settings prompt is the only box, and nothing is mailed or
                // written.
                Assert.Equal(new[] { "debe configurar el envio de mail desde la aplicación" }, dialogs.Texts);
                Assert.Empty(smtp.Mails);
                Assert.Empty(Directory.GetFiles(carpeta));
            }
        }
    }
}
