// Stand-in for Buckaroo's JSON gateway (stubs/BuckarooSdk, 032 BuckarooPaymentProvider): transaction requests
// (json/Transaction: Pay, PaymentInvitation, Refund) and status look-ups (json/Transaction/Status/{key}), each signed
// with the website's HMAC, and the page where the customer pays (as Buckaroo's test page, it lets one choose the
// outcome). Data: Websites {website key: {SecretKey, Transactions: [...]}} (the merchant's websites). See README.
using System;
using System.Globalization;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class Buckaroo : Service
    {
        public override int Port => 19126;

        private static readonly (int Code, string Text)[] Codes =
        {
            (190, "Success"), (490, "Failed"), (491, "Validation failure"), (690, "Rejected"), (791, "Pending processing"),
            (792, "Awaiting consumer"), (890, "Cancelled by user"),
        };

        protected override Response Serve(Request request)
        {
            lock (Data)
            {
                if (request.Path.StartsWith("/pay/")) return PayPage(request);
                var website = Verify(request, out var refused);
                if (website == null) return Response.Json(new JObject { ["Message"] = refused }, 401);
                var transactions = (JArray)(website["Transactions"] ?? (website["Transactions"] = new JArray()));
                if (request.Method == "GET" && request.Path.StartsWith("/json/Transaction/Status/", StringComparison.OrdinalIgnoreCase))
                {
                    var key = request.Path.Substring("/json/Transaction/Status/".Length);
                    var transaction = transactions.FirstOrDefault(t => (string)t["Key"] == key);
                    return transaction == null ? Response.Json(new JObject { ["Message"] = "Transaction " + key + " not found" }, 404) : Response.Json(transaction);
                }
                if (request.Method == "POST" && request.Path.Equals("/json/Transaction", StringComparison.OrdinalIgnoreCase))
                    return Transaction(request, transactions);
                return Response.Json(new JObject { ["Message"] = "Unknown request " + request.Path }, 404);
            }
        }

        /// <summary>The website of the Authorization header "hmac key:signature:nonce:time" when its signature is right and its time recent.</summary>
        private JObject Verify(Request request, out string refused)
        {
            refused = "Authentication failed";
            var parts = (request.Headers["Authorization"] ?? "").Replace("hmac ", "").Split(':');
            if (parts.Length != 4 || !(Data["Websites"]?[parts[0]] is JObject website)) return null;
            if (!long.TryParse(parts[3], out var time) || Math.Abs(DateTimeOffset.UtcNow.ToUnixTimeSeconds() - time) > 300)
            {
                refused = "Authentication failed: request time too far from now";
                return null;
            }
            var bodyHash = "";
            if (request.Body.Length > 0)
                using (var md5 = MD5.Create()) bodyHash = Convert.ToBase64String(md5.ComputeHash(Encoding.UTF8.GetBytes(request.Body)));
            var target = Uri.EscapeDataString((request.Headers["Host"].Split(':')[0] + request.Path).ToLowerInvariant());
            using (var hmac = new HMACSHA256(Encoding.UTF8.GetBytes((string)website["SecretKey"] ?? "")))
                if (Convert.ToBase64String(hmac.ComputeHash(Encoding.UTF8.GetBytes(parts[0] + request.Method + target + parts[3] + parts[2] + bodyHash))) != parts[1])
                    return null;
            return website;
        }

        private static JObject Status(int code) => new JObject
        {
            ["Code"] = new JObject { ["Code"] = code, ["Description"] = Codes.First(c => c.Code == code).Text },
            ["SubCode"] = new JObject { ["Code"] = code, ["Description"] = Codes.First(c => c.Code == code).Text }, ["DateTime"] = DateTime.Now,
        };

        private Response Transaction(Request request, JArray transactions)
        {
            var body = (JObject)request.Json;
            var service = (JObject)body["Services"]?["ServiceList"]?.FirstOrDefault();
            var action = (string)service?["Action"];
            var parameters = (JArray)service?["Parameters"] ?? new JArray();
            var transaction = new JObject
            {
                ["Key"] = Guid.NewGuid().ToString("N").ToUpperInvariant(), ["PaymentKey"] = Guid.NewGuid().ToString("N").ToUpperInvariant(),
                ["ServiceCode"] = service?["Name"], ["Invoice"] = body["Invoice"], ["Description"] = body["Description"], ["Currency"] = body["Currency"] ?? "EUR",
                ["AmountDebit"] = body["AmountDebit"] ?? 0, ["AmountCredit"] = body["AmountCredit"] ?? 0, ["ReturnURL"] = body["ReturnURL"], ["PushURL"] = body["PushURL"],
                ["OriginalTransactionKey"] = body["OriginalTransactionKey"],
                ["Services"] = new JArray(new JObject { ["Name"] = service?["Name"], ["Action"] = action, ["Parameters"] = parameters }),
            };
            string error = null;
            // Only Refund, Pay and PaymentInvitation are accepted here, and any other action is
            // stored with status 491 and answered with a parameter error. Buckaroo itself also
            // offers further actions, such as Authorize and Capture, for some services.
            if (action == "Refund")
            {
                var original = transactions.FirstOrDefault(t => (string)t["Key"] == (string)body["OriginalTransactionKey"]);
                var refunded = transactions.Where(t => (string)t["OriginalTransactionKey"] == (string)body["OriginalTransactionKey"] && (int)t["Status"]["Code"]["Code"] == 190).Sum(t => (decimal)t["AmountCredit"]);
                if (original == null || (int)original["Status"]["Code"]["Code"] != 190) error = "The original transaction " + body["OriginalTransactionKey"] + " is not a successful payment.";
                else if ((decimal)transaction["AmountCredit"] > (decimal)original["AmountDebit"] - refunded)
                    error = "The amount to refund is more than the amount left on transaction " + original["Key"] + " (" + ((decimal)original["AmountDebit"] - refunded).ToString("0.00", CultureInfo.InvariantCulture) + ").";
                else
                {
                    transaction["ServiceCode"] = original["ServiceCode"];
                    transaction["PaymentKey"] = original["PaymentKey"];
                }
            }
            else if (action != "Pay" && action != "PaymentInvitation") error = "Action " + action + " is not supported for service " + service?["Name"] + ".";
            else if ((decimal)transaction["AmountDebit"] <= 0) error = "Parameter AmountDebit must be more than 0.";
            var page = "http://" + request.Headers["Host"] + "/pay/" + transaction["Key"];
            transaction["Status"] = Status(error != null ? 491 : action == "Refund" ? 190 : action == "PaymentInvitation" ? 792 : 791);
            if (action == "PaymentInvitation") transaction["Services"][0]["Parameters"] = new JArray(new JObject { ["Name"] = "PayLink", ["Value"] = page });
            transactions.Add(transaction);
            Save();
            var answer = (JObject)transaction.DeepClone();
            if (error != null) answer["RequestErrors"] = new JObject { ["ParameterErrors"] = new JArray(new JObject { ["Service"] = service?["Name"], ["Name"] = action, ["ErrorMessage"] = error }) };
            else if (action == "Pay") answer["RequiredAction"] = new JObject { ["Name"] = "Redirect", ["RedirectURL"] = page };
            return Response.Json(answer);
        }

        /// <summary>The customer's payment page: the outcomes to choose; ?status=190 (or 490, 690, 890; &amp;method= the method the customer paid with) settles a pending payment and returns to the shop.</summary>
        private Response PayPage(Request request)
        {
            var key = request.Path.Substring("/pay/".Length);
            var transaction = (Data["Websites"] as JObject)?.Properties().SelectMany(w => (JArray)w.Value["Transactions"] ?? new JArray()).FirstOrDefault(t => (string)t["Key"] == key);
            if (transaction == null) return new Response(404, "Onbekende transactie " + key);
            var code = (int)transaction["Status"]["Code"]["Code"];
            if ((code != 791 && code != 792) || !int.TryParse(request.Query["status"], out var chosen) || !new[] { 190, 490, 690, 890 }.Contains(chosen))
                return new Response(200, $"<html><body><h1>{transaction["Description"]}: {transaction["Currency"]} {transaction["AmountDebit"]}</h1><p>Status: {code}</p>"
                    + string.Concat(new[] { 190, 490, 690, 890 }.Select(s => $"<a href=\"?status={s}\">{Codes.First(c => c.Code == s).Text}</a> ")) + "</body></html>", "text/html; charset=utf-8");
            // Only the stored status changes. No push message is sent to the transaction's
            // PushURL, unlike Buckaroo, which posts the new status to that URL.
            transaction["Status"] = Status(chosen);
            if (chosen == 190 && request.Query["method"] is string method)
            {
                transaction["ServiceCode"] = method;
                ((JArray)transaction["Services"]).Add(new JObject { ["Name"] = method, ["Action"] = "Pay" });
            }
            Save();
            var response = new Response(302, "");
            response.Headers["Location"] = (string)transaction["ReturnURL"] ?? "/";
            return response;
        }
    }
}
