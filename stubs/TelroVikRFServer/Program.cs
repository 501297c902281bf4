// Stand-in for the TelroVik RF web service (the real service can't be had): a SOAP 1.1 server
// (document/literal, wrapped, namespace http://tempuri.org/) on HttpListener, bound to 127.0.0.1.
// Usage: mono TelroVikRFServer.exe <port> [seed file]   (port 0 picks a free port)
// It serves http://127.0.0.1:<port>/TelroVikMobile/TelroVikRF.asmx, prints one "listening on <url>"
// line when ready, and stops at the end of its standard input or when killed.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using System.Xml;
using System.Xml.Serialization;

namespace TelroVikRFServer
{
    public static class Program
    {
        private const string ServicePath = "/TelroVikMobile/TelroVikRF.asmx";
        private const string Tempuri = "http://tempuri.org/";
        private const string SoapNs = "http://schemas.xmlsoap.org/soap/envelope/";
        private static readonly Dictionary<string, XmlSerializer> mcolSerializers = new Dictionary<string, XmlSerializer>();

        public static int Main(string[] args)
        {
            int nPort;
            if (args.Length < 1 || !int.TryParse(args[0], out nPort))
            {
                Console.Error.WriteLine("usage: mono TelroVikRFServer.exe <port> [seed file]");
                return 2;
            }
            string szSeed = args.Length > 1 ? args[1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TelroVikRFSeed.xml");
            var service = new TelroVikRF(Store.Load(szSeed));
            if (nPort == 0)
            {
                var probe = new TcpListener(IPAddress.Loopback, 0);
                probe.Start();
                nPort = ((IPEndPoint)probe.LocalEndpoint).Port;
                probe.Stop();
            }
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + nPort + "/TelroVikMobile/");
            listener.Start();
            new Thread(() => Serve(listener, service)) { IsBackground = true }.Start();
            Console.WriteLine("listening on http://127.0.0.1:" + nPort + ServicePath);
            Console.Out.Flush();

            if (StandardInputIsNull())
                Thread.Sleep(Timeout.Infinite);
            while (Console.In.Read() != -1) { }
            listener.Close();
            return 0;
        }

        [DllImport("libc", SetLastError = true)]
        private static extern int readlink(string path, byte[] buf, int size);

        /// <summary>A background job of a shell script gets /dev/null as its input: then only a kill stops it.</summary>
        private static bool StandardInputIsNull()
        {
            try
            {
                var buf = new byte[256];
                int n = readlink("/proc/self/fd/0", buf, buf.Length);
                return n > 0 && Encoding.ASCII.GetString(buf, 0, n) == "/dev/null";
            }
            catch (Exception)
            {
                return false;
            }
        }

        private static void Serve(HttpListener listener, TelroVikRF service)
        {
            while (listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = listener.GetContext(); }
                catch (Exception) { return; }
                try { Handle(ctx, service); }
                catch (Exception ex) { Console.Error.WriteLine(ex.Message); }
                finally { try { ctx.Response.Close(); } catch (Exception) { } }
            }
        }

        private static void Handle(HttpListenerContext ctx, TelroVikRF service)
        {
            if (!string.Equals(ctx.Request.Url.AbsolutePath, ServicePath, StringComparison.OrdinalIgnoreCase))
            {
                Reply(ctx, 404, "text/plain", "Not found");
                return;
            }
            if (ctx.Request.HttpMethod != "POST")
            {
                Reply(ctx, 200, "text/plain", "TelroVikRF web service stand-in: POST SOAP 1.1 requests here.");
                return;
            }
            string szMethod = "";
            try
            {
                var doc = new XmlDocument();
                doc.Load(ctx.Request.InputStream);
                var ns = new XmlNamespaceManager(doc.NameTable);
                ns.AddNamespace("soap", SoapNs);
                var call = doc.SelectSingleNode("/soap:Envelope/soap:Body", ns)?.ChildNodes.OfType<XmlElement>().FirstOrDefault();
                if (call == null) throw new InvalidOperationException("No SOAP body.");
                szMethod = call.LocalName;
                var mi = typeof(TelroVikRF).GetMethod(szMethod, BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly);
                if (mi == null) throw new InvalidOperationException("Web method " + szMethod + " is not served.");
                var ps = mi.GetParameters();
                var values = new object[ps.Length];
                for (int i = 0; i < ps.Length; i++)
                {
                    var type = ps[i].ParameterType.IsByRef ? ps[i].ParameterType.GetElementType() : ps[i].ParameterType;
                    var el = call.ChildNodes.OfType<XmlElement>().FirstOrDefault(e => e.LocalName == ps[i].Name);
                    values[i] = el == null ? null : Serializer(type, ps[i].Name).Deserialize(new XmlNodeReader(el));
                    if (values[i] == null) values[i] = type == typeof(string) ? "" : type.IsValueType ? Activator.CreateInstance(type) : null;
                }
                object result;
                try { result = mi.Invoke(service, values); }
                catch (TargetInvocationException ex) { throw ex.InnerException; }

                var ms = new MemoryStream();
                using (var w = XmlWriter.Create(ms, new XmlWriterSettings { Encoding = new UTF8Encoding(false) }))
                {
                    w.WriteStartDocument();
                    w.WriteStartElement("soap", "Envelope", SoapNs);
                    w.WriteStartElement("soap", "Body", SoapNs);
                    w.WriteStartElement(szMethod + "Response", Tempuri);
                    if (mi.ReturnType != typeof(void)) Write(w, mi.ReturnType, szMethod + "Result", result);
                    for (int i = 0; i < ps.Length; i++)
                        if (ps[i].ParameterType.IsByRef) Write(w, ps[i].ParameterType.GetElementType(), ps[i].Name, values[i]);
                    w.WriteEndDocument();
                }
                Reply(ctx, 200, "text/xml; charset=utf-8", Encoding.UTF8.GetString(ms.ToArray()));
            }
            catch (Exception ex)
            {
                // A SOAP fault: the proxy raises it as a SoapException with this text.
                var sb = new StringBuilder();
                using (var w = XmlWriter.Create(sb, new XmlWriterSettings { OmitXmlDeclaration = true }))
                {
                    w.WriteStartElement("soap", "Envelope", SoapNs);
                    w.WriteStartElement("soap", "Body", SoapNs);
                    w.WriteStartElement("soap", "Fault", SoapNs);
                    w.WriteElementString("faultcode", "soap:Server");
                    w.WriteElementString("faultstring", (szMethod.Length > 0 ? szMethod + ": " : "") + ex.Message);
                    w.WriteEndDocument();
                }
                Reply(ctx, 500, "text/xml; charset=utf-8", sb.ToString());
            }
        }

        private static void Write(XmlWriter w, Type type, string name, object value)
        {
            // Never a null string, DataSet, DataTable or array in a reply: the callers use them at once.
            if (value == null && type == typeof(string)) value = "";
            if (value == null && type == typeof(System.Data.DataSet)) value = new System.Data.DataSet();
            if (value == null && type == typeof(System.Data.DataTable)) value = new System.Data.DataTable(name);
            if (value == null && type.IsArray) value = Array.CreateInstance(type.GetElementType(), 0);
            if (value != null) Serializer(type, name).Serialize(w, value);
        }

        private static XmlSerializer Serializer(Type type, string name)
        {
            string key = type.FullName + "|" + name;
            XmlSerializer s;
            if (!mcolSerializers.TryGetValue(key, out s))
            {
                s = new XmlSerializer(type, new XmlRootAttribute(name) { Namespace = Tempuri });
                mcolSerializers[key] = s;
            }
            return s;
        }

        private static void Reply(HttpListenerContext ctx, int nStatus, string szContentType, string szBody)
        {
            var bytes = Encoding.UTF8.GetBytes(szBody);
            ctx.Response.StatusCode = nStatus;
            ctx.Response.ContentType = szContentType;
            ctx.Response.ContentLength64 = bytes.Length;
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
        }
    }
}
