// IIS stand-in (stubs/RemoteHost): replaces the IIS applications IISRemoteHost, IISBaseHost and IISUpdateHost that
// host the business objects, and the web folders /Download/, /DllStore/, /DocHelp/ of the server.
// One Mono program on 127.0.0.1:80 (App.config): an HttpChannel (SOAP and binary formatters, typeFilterLevel Full)
// with every business class as a SingleCall well-known service at IISRemoteHost/<Class>.rem, plus
// IISBaseHost/Czz_Biz_LoginInfo.rem, IISUpdateHost/Czz_Biz_Download.rem and each row SCZZ_COMLIST_SELECT lists;
// and, on the same port (Mono's HttpListener shares it by prefix), the static files under www/.
// The business objects read /MILARIA/CZZ/czz_SystemCode.Config for their connection strings.
using System;
using System.Collections;
using System.Configuration;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Http;
using System.Threading;
using Milaria.Business;

namespace Milaria.Stubs.RemoteHost
{
    public static class Program
    {
        static readonly string[] StaticFolders = { "Download", "DllStore", "DocHelp" };

        public static void Main()
        {
            var settings = ConfigurationManager.AppSettings;
            string address = settings["Address"];
            int port = int.Parse(settings["Port"]);

            var soap = new SoapServerFormatterSinkProvider { TypeFilterLevel = System.Runtime.Serialization.Formatters.TypeFilterLevel.Full };
            soap.Next = new BinaryServerFormatterSinkProvider { TypeFilterLevel = System.Runtime.Serialization.Formatters.TypeFilterLevel.Full };
            IDictionary props = new Hashtable { { "port", port }, { "bindTo", address }, { "machineName", address } };
            ChannelServices.RegisterChannel(new HttpChannel(props, new SoapClientFormatterSinkProvider(), soap), false);

            // Every business class at IISRemoteHost/<Class>.rem; the two base objects also under their own hosts.
            foreach (string name in settings["Assemblies"].Split(';'))
            {
                foreach (Type t in Assembly.Load(name).GetExportedTypes())
                {
                    if (t.IsAbstract || !typeof(MarshalByRefObject).IsAssignableFrom(t)) continue;
                    Register(t, "IISRemoteHost/" + t.Name + ".rem");
                }
            }
            Register(typeof(Czz_Biz_LoginInfo), "IISBaseHost/Czz_Biz_LoginInfo.rem");
            Register(typeof(Czz_Biz_Download), "IISUpdateHost/Czz_Biz_Download.rem");

            string root = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, settings["WwwRoot"]));
            var listener = new HttpListener();
            foreach (string f in StaticFolders) listener.Prefixes.Add("http://" + address + ":" + port + "/" + f + "/");
            listener.Start();
            new Thread(() => ServeFiles(listener, root)) { IsBackground = true }.Start();
            new Thread(() => RegisterComList(settings["ComListSite"], settings["ComListModules"])) { IsBackground = true }.Start();

            Console.WriteLine("RemoteHost: http://" + address + ":" + port + "/ ready, files from " + root);
            Thread.Sleep(Timeout.Infinite);
        }

        static void Register(Type t, string uri)
        {
            if (RemotingConfiguration.GetRegisteredWellKnownServiceTypes().Any(e => string.Equals(e.ObjectUri, uri, StringComparison.OrdinalIgnoreCase))) return;
            RemotingConfiguration.RegisterWellKnownServiceType(t, uri, WellKnownObjectMode.SingleCall);
        }

        // The remote-object list of each module (table LIST: col0 object URI, col1 type), read the way the client
        // reads it; retried until the database stand-in answers, since the stand-ins start one after another.
        static void RegisterComList(string site, string modules)
        {
            foreach (string module in modules.Split(';'))
            {
                string xml = "<ParametersInfo><SelectParameters><Parameters><Parameter><ParameterName>@CD_MODULE</ParameterName><Direction>Input</Direction><Precision>0</Precision><Scale>0</Scale><Size>3</Size><SqlDbType>VarChar</SqlDbType></Parameter></Parameters><Rows><Row><Value>"
                    + System.Security.SecurityElement.Escape(module) + "</Value></Row></Rows></SelectParameters></ParametersInfo>";
                for (int attempt = 0; ; attempt++)
                {
                    try
                    {
                        DataSet ds;
                        using (var list = new Czz_Biz_RmtObjList()) list.SelectData(site, out ds, "", xml);
                        foreach (DataRow row in ds.Tables["LIST"].Rows)
                        {
                            Type t = Type.GetType(row[1].ToString().Trim());
                            if (t != null) Register(t, "IISRemoteHost/" + row[0].ToString().Trim());
                            else Console.WriteLine("RemoteHost: type not found: " + row[1]);
                        }
                        Console.WriteLine("RemoteHost: " + ds.Tables["LIST"].Rows.Count + " objects listed for " + module);
                        break;
                    }
                    catch (Exception ex)
                    {
                        if (attempt == 0 || attempt % 30 == 29) Console.WriteLine("RemoteHost: SCZZ_COMLIST_SELECT(" + module + ") not yet readable: " + ex.GetBaseException().Message);
                        if (attempt >= 300) break;
                        Thread.Sleep(2000);
                    }
                }
            }
        }

        static void ServeFiles(HttpListener listener, string root)
        {
            while (true)
            {
                HttpListenerContext ctx = listener.GetContext();
                ThreadPool.QueueUserWorkItem(_ => ServeFile(ctx, root));
            }
        }

        static void ServeFile(HttpListenerContext ctx, string root)
        {
            HttpListenerResponse res = ctx.Response;
            try
            {
                string rel = Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath).TrimStart('/');
                string path = Path.GetFullPath(Path.Combine(root, rel));
                if (!path.StartsWith(root + Path.DirectorySeparatorChar, StringComparison.Ordinal) || !File.Exists(path))
                {
                    res.StatusCode = 404;
                    return;
                }
                byte[] data = File.ReadAllBytes(path);
                res.ContentType = path.EndsWith(".xml", StringComparison.OrdinalIgnoreCase) ? "text/xml" : "application/octet-stream";
                res.ContentLength64 = data.Length;
                if (ctx.Request.HttpMethod == "GET") res.OutputStream.Write(data, 0, data.Length);
            }
            catch (Exception ex)
            {
                Console.WriteLine("RemoteHost: " + ctx.Request.Url + ": " + ex.Message);
                try { res.StatusCode = 500; } catch { }
            }
            finally
            {
                try { res.Close(); } catch { }
            }
        }
    }
}
