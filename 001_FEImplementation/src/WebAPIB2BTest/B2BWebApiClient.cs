/*
 * Wraps a token-authenticated JSON web API for invoice files. Logon posts form-encoded credentials
 * to the "login" action and keeps the returned token together with the base URL. Each other public
 * call checks that token, posts its request object as JSON to a path under that base URL, and
 * deserializes the reply into a B2BResponse<T> envelope. All traffic goes through Post, which adds
 * the bearer header for non-login actions and turns error replies whose body parses as JSON into a
 * ResponseException carrying an ErrorResponse. Logon must succeed first; otherwise the other calls
 * throw before sending anything.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Linq;
using System.Net;
using System.Text;
using System.IO;
namespace WebAPIB2BTest
{
	public class B2BWebApiClient
	{
        /// <summary>
        /// Holds the login reply as Json.NET maps it by property name; WEBAPI is overwritten by
        /// Logon with the base URL, so later calls know where to post.
        /// </summary>
        public class Token
        {
            public string access_token { get; set; }
            public string token_type { get; set; }
            public string expires_in { get; set; }
            public string WEBAPI { get; set; }

        }

        /// <summary>
        /// Stays null until Logon runs and is shared by every request method, both for the base URL
        /// and for the bearer header Post adds.
        /// </summary>
        Token CURRENT_TOKEN;

        /// <summary>
        /// A token counts only if the login reply carried an access_token, so an error reply read
        /// into Token still reports false here.
        /// </summary>
        public bool IsAuthenticated()
        {
            if (CURRENT_TOKEN == null || CURRENT_TOKEN.access_token == null) return false;
            return true;
        }
        /// <summary>
        /// Json.NET reads a byte[] property from a base64 string, so Data holds the decoded file
        /// bytes.
        /// </summary>
        public B2BResponse<Byte[]> GetFile(BN.B2B.Library.InvoicingBaseTypes.FileIdentifier_Type fileIdentifier)
        {
            try
            {
                if (!IsAuthenticated()) throw new Exception("Utente non autenticato");
                var result = Post(CURRENT_TOKEN.WEBAPI, "api/v2/invoicedocument/getFile", fileIdentifier);
                return JsonConvert.DeserializeObject<B2BResponse<Byte[]>>(result);
            }
            catch (Exception x)
            {
                throw x;
            }
        }

        public B2BResponse<bool> MarkInvoiceAsRegistered(BN.B2B.Library.InvoicingBaseTypes.MarkFileIdentifier_TypeV2[] file)
        {
            try
            {
                if (!IsAuthenticated()) throw new Exception("Utente non autenticato");
                var result = Post(CURRENT_TOKEN.WEBAPI, "api/v2/invoicedocument/markInvoiceAsRegistered", file);
                return JsonConvert.DeserializeObject<B2BResponse<bool>>(result);
            }
            catch (Exception x)
            {
                throw x;
            }
        }

        /// <summary>
        /// The url is joined to each action by plain concatenation, so it needs a trailing '/' for
        /// "login" or "api/..." to land as a path under it.
        /// </summary>
        public bool Logon(string url,string userName, string password)
        {
            try
            {
                StringBuilder sb = new StringBuilder();
                // The credentials are URL-encoded, so characters such as '&' or '=' in them stay
                // part of their values.
                sb.Append("grant_type=password")
                .Append("&username=").Append(WebUtility.UrlEncode(userName))
                .Append("&password=").Append(WebUtility.UrlEncode(password))
                .Append("&service=B2BTransition")
                ;

                // The "login" action makes Post send this string as text/plain instead of
                // serializing it as JSON.
                String result = Post(url,"login", sb.ToString());
                CURRENT_TOKEN = JsonConvert.DeserializeObject<Token>(result);
                CURRENT_TOKEN.WEBAPI = url;
                // The same body is read again as an ErrorResponse when it has no access_token; the
                // token object stays stored, but IsAuthenticated then returns false.
                if (CURRENT_TOKEN.access_token == null) throw new ResponseException(JsonConvert.DeserializeObject<ErrorResponse>(result));
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public B2BResponse<string> BookFileName(BN.B2B.Library.InvoicingBaseTypes.Person_Type pt)
        {
            try
            {
                if (!IsAuthenticated()) throw new Exception("Utente non autenticato");
                var result = Post(CURRENT_TOKEN.WEBAPI, "api/v1/invoicetransmission/bookFileName", pt);
                return JsonConvert.DeserializeObject<B2BResponse<string>>(result);
            }
            catch (Exception x)
            {
                throw x;
            }
        }

        /// <summary>
        /// Unlike most calls here it has no try/catch, but exceptions from Post still reach the
        /// caller.
        /// </summary>
        public B2BResponse<BN.B2B.Library.InvoicingBaseTypes.ListFilesResponse_Type> GetList(BN.B2B.Library.InvoicingBaseTypes.ListFilesRequest_Type request)
        {
            if (!IsAuthenticated())  throw new Exception("Utente non autenticato");
            var result = Post(CURRENT_TOKEN.WEBAPI, "api/v2/invoicedocument/getList", request);
            return JsonConvert.DeserializeObject<B2BResponse<BN.B2B.Library.InvoicingBaseTypes.ListFilesResponse_Type>>(result);
        }

        public B2BResponse<BN.B2B.Library.InvoicingBaseTypes.SendInvoiceFileResponse_v1_Type> SendFile(BN.B2B.Library.InvoicingBaseTypes.SendInvoiceFileRequest_Type si)
        {
            try
            {
                if (!IsAuthenticated()) throw new Exception("Utente non autenticato");
                var result = Post(CURRENT_TOKEN.WEBAPI, "api/v1/invoicetransmission/sendFile", si);
                return JsonConvert.DeserializeObject<B2BResponse<BN.B2B.Library.InvoicingBaseTypes.SendInvoiceFileResponse_v1_Type>>(result);
            }
            catch (Exception x)
            {
                throw x;
            }
        }
        public B2BResponse<BN.B2B.Library.InvoicingBaseTypes.SendInvoiceFileResponse_Type> GetFileState(BN.B2B.Library.InvoicingBaseTypes.FileIdentifier_Type request)
        {
            if (!IsAuthenticated()) throw new Exception("Utente non autenticato");
            var result = Post(CURRENT_TOKEN.WEBAPI, "api/v2/invoicedocument/getXmlFileSendingState", request);
            return JsonConvert.DeserializeObject<B2BResponse<BN.B2B.Library.InvoicingBaseTypes.SendInvoiceFileResponse_Type>>(result);
        }

        /// <summary>
        /// Sends one POST to url + action and returns the body text of a 200 reply, or "" for any
        /// other status that does not raise an exception.
        /// </summary>
        private string Post(string url, string action, object aParam)
        {
            string result = "";
            WebResponse objResponse = null;
            // Metodo di scrittura dei dati effettivi
            try
            {
                HttpWebRequest objRequest = (System.Net.HttpWebRequest)System.Net.WebRequest.Create(new Uri(new StringBuilder(url).Append(action).ToString()));
                // A new container on each request means no cookies carry over between calls; only
                // the bearer token links them.
                objRequest.CookieContainer = new System.Net.CookieContainer();
                objRequest.Method = "POST";

                byte[] buffer;
                if (action == "login")
                {
                    objRequest.ContentType = "text/plain";
                    buffer = Encoding.Default.GetBytes(aParam.ToString());
                }
                else
                {
                    // Reached for every action except "login", so API calls carry the token taken
                    // from the login reply.
                    if (CURRENT_TOKEN != null)
                    {
                        objRequest.Headers.Add(HttpRequestHeader.Authorization, string.Format("Bearer {0}", CURRENT_TOKEN.access_token));
                    }

                    objRequest.Accept = "application/json";
                    objRequest.ContentType = "application/json";
                    buffer = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(aParam));

                }
                // The length counts bytes, not characters: in UTF-8 "é" is two bytes, so using the
                // string length would cut the body short.
                objRequest.ContentLength = buffer.Length;

                using (Stream requestStream = objRequest.GetRequestStream())
                {
                    requestStream.Write(buffer, 0, buffer.Length);
                }


                // Metodo per la lettura dei dati (risposta)

                objResponse = (System.Net.HttpWebResponse)objRequest.GetResponse();

                // GetResponse throws WebException for 4xx and 5xx replies, so only 2xx statuses
                // get here; of these, only 200 is read.
                if (((HttpWebResponse)objResponse).StatusCode == HttpStatusCode.OK)
                {
                    Encoding enc = Encoding.Default;
                    // ContentEncoding is tried before CharacterSet; the first non-empty name wins,
                    // and a name the platform does not know makes GetEncoding throw, which ends
                    // the call.
                    foreach (string charset in new string[] { ((HttpWebResponse)objResponse).ContentEncoding, ((HttpWebResponse)objResponse).CharacterSet })
                        if (!string.IsNullOrEmpty(charset)) try { enc = Encoding.GetEncoding(charset); break; } catch (Exception ex) { throw ex; }



                    using (var responseStream = objResponse.GetResponseStream())
                    {
                        using (var sr = new StreamReader(responseStream, enc))
                        {
                            result = sr.ReadToEnd();
                        }
                    }
                }
            }
            catch (WebException ex)
            {
                // Turns an error reply into the most specific exception available: a
                // ResponseException when the body is JSON, otherwise the original WebException.
                string responseText = string.Empty;
                if (ex != null && ex.Response != null)
                {

                    using (var stream = new MemoryStream((((System.Net.HttpWebResponse)ex.Response).GetResponseStream() as MemoryStream).ToArray()))
                    {
                        using (var reader = new StreamReader(stream))
                        {
                            responseText = reader.ReadToEnd();
                        }
                    }


                    // An empty body falls back to the HTTP status text, which is then tested as
                    // JSON like any body.
                    if (responseText == null || responseText == string.Empty)
                    {
                        responseText = ((HttpWebResponse)ex.Response).StatusDescription;
                        //Recupero il Codice HTML di errore, lo dovro poi parsare se corretto come Json.
                    }
                    if (IsValidJson(responseText))
                    {
                        throw new ResponseException(JsonConvert.DeserializeObject<ErrorResponse>(responseText));
                    }

                }

                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return result;

        }

        /// <summary>
        /// Only text wrapped in {} or [] is parsed at all; "{\"error\":\"x\"}" returns true, while
        /// "Bad Request" returns false without a parse attempt.
        /// </summary>
        private bool IsValidJson(string strInput)
        {
            strInput = strInput.Trim();
            if ((strInput.StartsWith("{") && strInput.EndsWith("}")) || // For object
                (strInput.StartsWith("[") && strInput.EndsWith("]")))// For array
            {
                try
                {
                    // The parsed token is not used; parsing only proves the text is well-formed.
                    var obj = JToken.Parse(strInput);
                    return true;
                }
                catch (JsonReaderException jex)
                {
                    //Exception in parsing json
                    Console.WriteLine(jex.Message);
                    return false;
                }
                catch (Exception ex) //some other exception
                {
                    Console.WriteLine(ex.ToString());
                    return false;
                }
            }
            else
            {
                return false;
            }
        }

    }

	/// <summary>
	/// Envelope shared by every API reply: Success flags the outcome, Error carries details when it
	/// fails, and Data holds the typed payload.
	/// </summary>
	public class B2BResponse<T>
	{
		public bool Success { get; set; }
		public ErrorResponse Error { get; set; }

		public T Data { get; set; }
	}
	public class ErrorResponse
	{
		public string error { get; set; }
		public string error_description { get; set; }

		/// <summary>
		/// Gives two lines of text, first the error code and then its description.
		/// </summary>
		public override string ToString()
		{
			return "Codice di errore: " + error + "\n Descrizione Errore: " + error_description;
		}
	}
	/// <summary>
	/// The base message is left at its default, so callers read the server's error details from
	/// response rather than from Message.
	/// </summary>
	public class ResponseException : Exception
	{
		public ErrorResponse response { get; private set; }
		public ResponseException(ErrorResponse err)
		{
			response = err;
		}
	}
}
