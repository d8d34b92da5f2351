/*
 * Reads mail settings from a dBASE table beside the executable, builds one semicolon-separated
 * summary CSV per contact in the centroco table from the billing rows of the table named by the
 * folio setting, then emails each CSV as an attachment. Everything runs in one pass through Main.
 * The settings query must come first, because it supplies the output folder, the folio table and
 * the SMTP values that every later step uses. Each generated file is recorded as "campo1;path" in
 * lista_envio.txt, and that list is read back to drive the sending. A closing message box reports
 * the start and end times and any entries whose send failed.
 */
using System;
using System.Collections;
using System.IO;
using System.Net;
using System.Net.Mail;
using System.Reflection;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace ConsoleApplication1
{
    internal static class Module1
    {
        [STAThread]
        public static void Main()
        {
            string strFolio;
            ADODB.Connection cnn = new ADODB.Connection();
            ADODB.Command cmd = new ADODB.Command();
            StreamWriter lineaE;
            ADODB.Recordset rst;
            ADODB.Recordset rst2;
            string origen;
            string usuario;
            // Captured before any database or file work, so the final message covers the whole
            // run.
            string hora_inicio = DateTime.Now.TimeOfDay.ToString();
            // subtotal accumulates TOTAL per phone number, while total (declared further down)
            // accumulates per contact.
            int subtotal = 0;
            string Direccion;
            Direccion = My.MyProject.Application.Info.DirectoryPath;
            // Without the settings table nothing else runs; the user gets a prompt and Main
            // returns.
            if (!File.Exists(Direccion + "\\datosmai.dbf"))
            {
                Interaction.MsgBox("debe configurar el envio de mail desde la aplicación", MsgBoxStyle.OkOnly, null);
            }
            else
            {
                string server, listFile, MsgAsunto, MsgTexto;
                string carpeta;
                NetworkCredential loginInfo;
                MailMessage msg;
                object afectados;
                object parametros;
                // The ODBC dBASE driver treats the directory as the database and each .dbf file in
                // it as a table, so datosmai, centroco and the folio table resolve to files in
                // Direccion.
                cnn.ConnectionString = "DefaultDir=" + Direccion + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + Direccion;
                cnn.Open("", "", "", -1);
                cmd.CommandText = "select * from datosmai";
                cmd.ActiveConnection = cnn;
                parametros = Missing.Value;
                // Only the first row of datosmai is read, and its fields supply the server,
                // sender, login, subject, body, output folder and folio table.
                rst = cmd.Execute(out afectados, ref parametros, -1);
                server = rst.Fields["mailserver"].Value.ToString();
                origen = rst.Fields["mailorigen"].Value.ToString();
                usuario = rst.Fields["user"].Value.ToString();
                string pass = rst.Fields["pass"].Value.ToString();
                MsgAsunto = rst.Fields["asunto"].Value.ToString();
                MsgTexto = rst.Fields["mensaje"].Value.ToString();
                carpeta = rst.Fields["carpeta"].Value.ToString();
                // strFolio is concatenated directly into the FROM clause of the per-contact query,
                // so it must be a table name the driver can resolve.
                strFolio = rst.Fields["folio"].Value.ToString();
                rst.Close();
                cnn.Close();
                cnn.Open("", "", "", -1);
                cmd.CommandText = "select * from centroco";
                cmd.ActiveConnection = cnn;
                parametros = Missing.Value;
                rst = cmd.Execute(out afectados, ref parametros, -1);
                // Created in the configured folder, replacing any earlier list, and closed before
                // it is reopened for reading.
                lineaE = new StreamWriter(carpeta + "\\lista_envio.txt");
                StreamWriter linea = null;
                string texto;
                int total = 0;
                while (!rst.EOF)
                {
                    // Rows with an empty campo1 are skipped; campo1 becomes the recipient, as the
                    // text before the ';' in the list entry.
                    if (rst.Fields["campo1"].Value.ToString() != "")
                    {
                        // Groups this contact's billing rows by phone, group, item and concept.
                        // NETO and TOTAL apply a 1.19 factor except in group '09.- Otros
                        // Servicios'; for example, valor 1000 with descue 0 gives 1190, but 1000
                        // in that group. DESCTO always applies the factor. Quotes in the name are
                        // doubled to keep the SQL literal intact.
                        cmd.CommandText = "select b.nombre as RUT, CELULAR, GRUPO, ITEM , concepto," + "sum(durac) as [UNIDADES UTILIZADAS],sum(iif(grupo='09.- Otros Servicios',valor,(valor*1.19))) as NETO,sum(descue*1.19) as DESCTO, " + " sum(iif(grupo='09.- Otros Servicios',(valor+descue),((valor+descue)*1.19))) as TOTAL from " + strFolio + " a, centroco b" + " WHERE a.celular = b.numero and b.NOMBRE = '" + rst.Fields["nombre"].Value.ToString().Replace("'", "''") + "' group by b.nombre, celular,grupo, item, concepto";
                        cmd.ActiveConnection = cnn;
                        parametros = Missing.Value;
                        rst2 = cmd.Execute(out afectados, ref parametros, -1);
                        string rutAnterior = " ";
                        string celularAnterior = " ";
                        string archivo = "c:\\adjunto.txt.txt";
                        while (!rst2.EOF)
                        {
                            // A new summary file is opened whenever the RUT changes. rutAnterior
                            // starts as " ", so the first row always opens a file and writes the
                            // three header lines.
                            if (rutAnterior != rst2.Fields["rut"].Value.ToString())
                            {
                                archivo = carpeta + "\\Resumen_" + rst2.Fields["rut"].Value.ToString() + "_" + strFolio + ".csv";
                                // If a summary for this RUT and folio already exists, leaving the
                                // inner loop means this contact gets no new file and no list
                                // entry.
                                if (File.Exists(archivo))
                                {
                                    break;
                                }
                                linea = new StreamWriter(archivo);
                                texto = "RESUMEN CONSOLIDADO";
                                linea.WriteLine(texto);
                                texto = "";
                                linea.WriteLine(texto);
                                texto = "CELULAR;GRUPO;ITEM;CONCEPTO;UNIDADES UTILIZADAS;NETO;DESCUENTO;TOTAL";
                                linea.WriteLine(texto);
                                total = 0;
                                subtotal = 0;
                            }
                            // Amounts are rounded and grouped by "##,##0" using the current
                            // culture; for example, 12345.6 becomes "12,346" under en-US.
                            texto = rst2.Fields["celular"].Value.ToString() +
                                ";" + rst2.Fields["grupo"].Value.ToString() + ";" +
                                rst2.Fields["item"].Value.ToString() + ";" +
                                rst2.Fields["concepto"].Value.ToString() + ";" +
                                rst2.Fields["UNIDADES UTILIZADAS"].Value.ToString() + ";" +
                                Strings.Format(rst2.Fields["NETO"].Value, "##,##0") + ";" +
                                Strings.Format(rst2.Fields["DESCTO"].Value, "##,##0") + ";" +
                                Strings.Format(rst2.Fields["TOTAL"].Value, "##,##0");
                            linea.WriteLine(texto);
                            // AddObject adds the field late-bound, and ToInteger rounds the sum to
                            // an int; for example, 100 plus 50.6 gives 151.
                            total = Conversions.ToInteger(Operators.AddObject(total, rst2.Fields["TOTAL"].Value));
                            subtotal = Conversions.ToInteger(Operators.AddObject(subtotal, rst2.Fields["TOTAL"].Value));
                            rutAnterior = rst2.Fields["rut"].Value.ToString();
                            celularAnterior = rst2.Fields["celular"].Value.ToString();
                            rst2.MoveNext();
                            // After the last row, the final SUBTOTAL and TOTAL lines are written,
                            // the file is closed and listed, and the inner loop ends.
                            if (rst2.EOF)
                            {
                                texto = ";;;;;;SUBTOTAL;" + subtotal.ToString();
                                linea.WriteLine(texto);
                                texto = "";
                                linea.WriteLine(texto);
                                linea.WriteLine(texto);
                                subtotal = 0;
                                texto = ";;;;;;TOTAL;" + total.ToString();
                                linea.WriteLine(texto);
                                linea.Close();
                                lineaE.WriteLine(rst.Fields["campo1"].Value.ToString() + ";" + archivo);
                                break;
                            }
                            // A change of phone number closes that line's block. subtotal restarts
                            // at zero, while total keeps accumulating toward the contact's TOTAL.
                            if (celularAnterior != rst2.Fields["celular"].Value.ToString())
                            {
                                texto = ";;;;;;SUBTOTAL;" + subtotal.ToString();
                                linea.WriteLine(texto);
                                texto = "";
                                linea.WriteLine(texto);
                                linea.WriteLine(texto);
                                subtotal = 0;
                            }
                            // A RUT change mid-recordset writes totals and closes the current
                            // file. The next iteration then opens the new file, because rutAnterior
                            // still holds the old RUT.
                            if (rutAnterior != rst2.Fields["rut"].Value.ToString())
                            {
                                texto = ";;;;;SUBTOTAL;" + subtotal.ToString();
                                linea.WriteLine(texto);
                                texto = "";
                                linea.WriteLine(texto);
                                linea.WriteLine(texto);
                                subtotal = 0;
                                texto = ";;;;;TOTAL;" + total.ToString();
                                linea.WriteLine(texto);
                                linea.Close();
                                // The list entry pairs the contact's campo1 with the file just
                                // closed; the next row then reopens a file through the first
                                // check.
                                lineaE.WriteLine(rst.Fields["campo1"].Value.ToString() + ";" + archivo);
                            }
                        }
                    }
                    rst.MoveNext();
                }
                lineaE.Close();
                cnn.Close();
                // A single message object serves every send; the sender address comes from the
                // mailorigen setting.
                msg = new MailMessage(origen, origen);
                SmtpClient SmtpServer = new SmtpClient();
                // The SMTP login uses the user and pass fields read from datosmai.
                loginInfo = new NetworkCredential(usuario, pass);
                SmtpServer.Credentials = loginInfo;
                SmtpServer.Host = server;
                ArrayList Lista = new ArrayList();
                // Reads the list back one entry per line until ReadLine returns null.
                StreamReader objReader = new StreamReader(carpeta + "\\lista_envio.txt");
                do
                {
                    listFile = objReader.ReadLine();
                    if (listFile != null)
                    {
                        Lista.Add(listFile);
                    }
                } while (listFile != null);
                objReader.Close();
                int y;
                string noEnviados = "";
                foreach (string s in Lista)
                {
                    for (y = 0; y <= s.Length - 1; y++)
                    {
                        if (s[y] == ';')
                        {
                            msg.Subject = MsgAsunto;
                            msg.Body = MsgTexto;
                            // The body text from the settings is sent as HTML.
                            msg.IsBodyHtml = true;
                            msg.To.Add(s.Substring(0, y));
                            Attachment attch = new Attachment(s.Substring(y + 1));
                            msg.Attachments.Add(attch);
                            try
                            {
                                // A send failure is noted for the final message, and the loop
                                // continues with the next entry.
                                SmtpServer.Send(msg);
                            }
                            catch (Exception ex)
                            {
                                // The attachment path and the exception text are kept so the
                                // closing message can list them.
                                noEnviados += "\n" + s.Substring(y + 1) + ": " + ex.Message;
                            }
                            // The same message object is reused, so recipients and attachments are
                            // cleared after each send, and the attachment closes its file.
                            msg.To.Clear();
                            msg.Attachments.Clear();
                            attch.Dispose();
                        }
                    }
                }
                string hora_termino = DateTime.Now.TimeOfDay.ToString();
                // An empty noEnviados means every send succeeded; otherwise the failures are
                // appended after a heading line.
                Interaction.MsgBox("Envio Finalizado, se envio durante las " + hora_inicio + " y las " + hora_termino + (noEnviados == "" ? "" : "\nNo se enviaron:" + noEnviados), MsgBoxStyle.OkOnly, null);
            }
        }
    }
}
