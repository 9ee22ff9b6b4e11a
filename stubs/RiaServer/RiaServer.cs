// Stand-in for the ERP's web services: `mono RiaServer.exe http://127.0.0.1:8085/` serves the
// sign-in window's lists (api/Shell) and its three SOAP services from the ERP data files (ERP_DATA),
// building the replies with the add-in's own data contracts.
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Runtime.Serialization;
using System.Text;
using System.Threading;
using System.Xml;
using System.Xml.Linq;
using ERP.Login.Authentication;
using ERP.Login.OpenEmpresa;
using Eticadata.ERP;

namespace RiaServer
{
    public static class Program
    {
        const string Soap = "http://schemas.xmlsoap.org/soap/envelope/", Tempuri = "http://tempuri.org/";

        // The system of the last good sign-in; the calls that follow it read that system.
        static string sistemaLembrado;

        public static void Main(string[] args)
        {
            Start(args[0]);
            Console.WriteLine("Listening on " + args[0]);
            Thread.Sleep(Timeout.Infinite);
        }

        public static HttpListener Start(string prefix)
        {
            var listener = new HttpListener();
            listener.Prefixes.Add(prefix);
            listener.Start();
            new Thread(() =>
            {
                while (listener.IsListening)
                {
                    try
                    {
                        HttpListenerContext context = listener.GetContext();
                        ThreadPool.QueueUserWorkItem(_ => Handle(context));
                    }
                    catch (Exception) when (!listener.IsListening)
                    {
                    }
                }
            }) { IsBackground = true }.Start();
            return listener;
        }

        static void Handle(HttpListenerContext context)
        {
            string path = Uri.UnescapeDataString(context.Request.Url.AbsolutePath);
            string body = "", type = "application/json; charset=utf-8";
            int status = 200;
            try
            {
                if (path.EndsWith("/soap"))
                {
                    body = Responde(XDocument.Load(context.Request.InputStream));
                    type = "text/xml; charset=utf-8";
                }
                else if (path.EndsWith("api/Shell/GetSqlServers"))
                    body = "\"" + string.Join("§", Sistemas().Select(s => s.Attribute("servidor").Value).Distinct().Select(s => s.Replace("\\", "\\\\"))) + "\"";
                else if (path.EndsWith("api/Shell/GetLangs"))
                    body = "\"pt-PT, Português§es-ES, Español§en-GB, English§fr-FR, Français\"";
                else if (path.Contains("api/Shell/GetSystemDB/"))
                    body = "\"" + string.Join("§", NomesSistemas(path.Substring(path.IndexOf("GetSystemDB/") + 12).Replace("§", "\\"))) + "\"";
                else if (!path.EndsWith("/"))
                    status = 404;
            }
            catch (Exception ex)
            {
                status = 500;
                body = ex.Message;
            }
            byte[] bytes = Encoding.UTF8.GetBytes(body);
            context.Response.StatusCode = status;
            context.Response.ContentType = type;
            context.Response.OutputStream.Write(bytes, 0, bytes.Length);
            context.Response.Close();
        }

        static XElement[] Sistemas()
        {
            return Directory.GetFiles(DadosErp.Pasta(), "*.xml").OrderBy(f => f).Select(f => new XElement(XElement.Load(f)) { Name = Path.GetFileNameWithoutExtension(f) }).ToArray();
        }

        static string[] NomesSistemas(string servidor)
        {
            return Sistemas().Where(s => string.Equals(s.Attribute("servidor").Value, servidor, StringComparison.OrdinalIgnoreCase)).Select(s => s.Name.LocalName).ToArray();
        }

        /// <summary>One SOAP 1.1 call: the operation is the body's element, its parameters the children.</summary>
        static string Responde(XDocument pedido)
        {
            XElement operacao = pedido.Root.Element(XName.Get("Body", Soap)).Elements().First();
            Func<string, string> parametro = nome => operacao.Elements().First(e => e.Name.LocalName == nome).Value;
            XElement sistema = DadosErp.CarregaSistema(sistemaLembrado);
            object resultado;
            switch (operacao.Name.LocalName)
            {
                case "Login":
                    resultado = Login(parametro("login"), parametro("password"), parametro("customData").Split('|'));
                    break;
                case "GetSystemInfo":
                    resultado = sistema == null ? "" : "#" + Encriptacoes.Encrypt(sistema.Attribute("loginBD").Value + "|" + sistema.Attribute("passBD").Value) + "#";
                    break;
                case "GetServers":
                    resultado = Sistemas().Select(s => s.Attribute("servidor").Value).Distinct().ToArray();
                    break;
                case "GetSistemas":
                    resultado = NomesSistemas(parametro("serverName"));
                    break;
                case "GetEmpresas":
                    resultado = new QueryResultOfEmpresa { RootResults = sistema.Elements("empresa").Select(e => new ERP.Login.OpenEmpresa.Empresa { Codigo = e.Attribute("codigo").Value }).ToArray() };
                    break;
                case "GetCodigosExercicios":
                    resultado = DadosErp.Empresa(sistema, parametro("codEmpresa")).Elements("exercicio").Select(e => e.Attribute("codigo").Value).ToArray();
                    break;
                default:
                    throw new Exception("Unknown operation " + operacao.Name.LocalName);
            }
            var texto = new StringBuilder();
            using (XmlWriter w = XmlWriter.Create(texto, new XmlWriterSettings { OmitXmlDeclaration = true }))
            {
                w.WriteStartElement("s", "Envelope", Soap);
                w.WriteStartElement("s", "Body", Soap);
                w.WriteStartElement(operacao.Name.LocalName + "Response", Tempuri);
                new DataContractSerializer(resultado.GetType(), operacao.Name.LocalName + "Result", Tempuri).WriteObject(w, resultado);
            }
            return texto.ToString();
        }

        /// <summary>customData holds the server and the system first (Eticadata.LoginData).</summary>
        static QueryResultOfEtiUser Login(string login, string password, string[] customData)
        {
            XElement sistema = DadosErp.CarregaSistema(customData[1]);
            var utilizador = new EtiUser { loginResult = (int)EtiAplicacao.LoginResult.LoginNotFound };
            if (sistema != null && string.Equals(sistema.Attribute("servidor").Value, customData[0], StringComparison.OrdinalIgnoreCase))
                utilizador.loginResult = (int)DadosErp.Autentica(sistema, login, password, true);
            if (utilizador.loginResult == (int)EtiAplicacao.LoginResult.OK)
            {
                sistemaLembrado = customData[1];
                XElement empresa = sistema.Elements("empresa").First();
                utilizador.defaultEmpresa = empresa.Attribute("codigo").Value;
                utilizador.defaultExercicio = empresa.Elements("exercicio").Last().Attribute("codigo").Value;
                utilizador.SessionId = Guid.NewGuid().ToString();
            }
            return new QueryResultOfEtiUser { RootResults = new[] { utilizador } };
        }
    }
}
