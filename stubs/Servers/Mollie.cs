// Stand-in for Mollie's v2 API (stubs/Mollie.Api, 032 MolliePaymentProvider): payments (create, get) and refunds
// (create, list) per API key, and the checkout page where the customer pays (as in Mollie's test mode, the page lets
// one choose the outcome). A refund is settled at once ("refunded"): there is no bank here to wait for.
// Data: Accounts {API key: {Payments: [...]}} (the keys of the Mollie account's profiles). See README.
using System;
using System.Globalization;
using System.Linq;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class Mollie : Service
    {
        public override int Port => 19124;

        protected override Response Serve(Request request)
        {
            lock (Data)
            {
                if (request.Path.StartsWith("/checkout/")) return Checkout(request);
                var key = (request.Headers["Authorization"] ?? "").Replace("Bearer ", "");
                if (!(Data["Accounts"]?[key] is JObject account))
                    return Error(401, "Unauthorized Request", "Missing authentication, or failed to authenticate");
                var payments = (JArray)(account["Payments"] ?? (account["Payments"] = new JArray()));
                var parts = request.Path.Substring("/v2/".Length).Split('/');
                // payments/{id}/refunds also takes a refund's own id (032 GetPaymentInfo reads a refund so)
                var payment = parts.Length > 1 ? payments.Cast<JObject>().FirstOrDefault(p => (string)p["id"] == parts[1] || (parts.Length > 2 && p["refunds"]?.Any(r => (string)r["id"] == parts[1]) == true)) : null;
                if (parts[0] != "payments") return Error(404, "Not Found", "The resource could not be found.");
                if (parts.Length == 1 && request.Method == "POST") return CreatePayment(request, payments);
                if (payment == null) return Error(404, "Not Found", "No payment exists with token " + (parts.Length > 1 ? parts[1] : "") + ".");
                if (parts.Length == 2) return Response.Json(Public(request, payment));
                var refunds = (JArray)(payment["refunds"] ?? (payment["refunds"] = new JArray()));
                if (request.Method == "POST") return Refund(request, payment, refunds);
                // A call to payments/{id}/refunds/{refundId} also falls here and gets the whole
                // list of the payment's refunds, where Mollie returns just that one refund object.
                var list = refunds.Where(r => parts[1] == (string)payment["id"] || (string)r["id"] == parts[1])
                    .Take(int.TryParse(request.Query["limit"], out var limit) ? limit : 250).ToList();
                return Response.Json(new JObject { ["count"] = list.Count, ["_embedded"] = new JObject { ["refunds"] = new JArray(list) } });
            }
        }

        private static Response Error(int status, string title, string detail, string field = null) =>
            Response.Json(new JObject { ["status"] = status, ["title"] = title, ["detail"] = detail, ["field"] = field }, status);

        private static decimal Value(JToken amount) => decimal.Parse((string)amount["value"], CultureInfo.InvariantCulture);

        private Response CreatePayment(Request request, JArray payments)
        {
            var body = JObject.Parse(request.Body);
            // Any decimal string of at least 0.01 is accepted here, and the description is not
            // checked, while Mollie requires a description and an amount value with the currency's
            // exact number of decimals, e.g. "10.00" for EUR.
            if (body["amount"]?["value"] == null || !decimal.TryParse((string)body["amount"]["value"], NumberStyles.Number, CultureInfo.InvariantCulture, out var value) || value < 0.01m)
                return Error(422, "Unprocessable Entity", "The amount is lower than the minimum.", "amount");
            if (string.IsNullOrWhiteSpace((string)body["redirectUrl"]))
                return Error(422, "Unprocessable Entity", "The redirect URL is required.", "redirectUrl");
            var payment = new JObject
            {
                ["resource"] = "payment", ["id"] = "tr_" + Guid.NewGuid().ToString("N").Substring(0, 10), ["status"] = "open",
                ["createdAt"] = DateTime.UtcNow, ["amount"] = body["amount"], ["description"] = body["description"], ["method"] = body["method"],
                ["redirectUrl"] = body["redirectUrl"], ["webhookUrl"] = body["webhookUrl"], ["issuer"] = body["issuer"],
            };
            payments.Add(payment);
            Save();
            return Response.Json(Public(request, payment), 201);
        }

        /// <summary>The payment as the API shows it: without its refunds, with the checkout link while it is open.</summary>
        private static JObject Public(Request request, JObject payment)
        {
            var shown = (JObject)payment.DeepClone();
            shown.Remove("refunds");
            shown["_links"] = new JObject { ["self"] = new JObject { ["href"] = "http://" + request.Headers["Host"] + "/v2/payments/" + payment["id"] } };
            if ((string)payment["status"] == "open")
                shown["_links"]["checkout"] = new JObject { ["href"] = "http://" + request.Headers["Host"] + "/checkout/" + payment["id"], ["type"] = "text/html" };
            return shown;
        }

        /// <summary>A refund of a paid payment, up to what its earlier refunds left.</summary>
        private Response Refund(Request request, JObject payment, JArray refunds)
        {
            var body = JObject.Parse(request.Body);
            if ((string)payment["status"] != "paid")
                return Error(422, "Unprocessable Entity", "The payment is not refundable: its status is " + payment["status"] + ".");
            if ((string)body["amount"]?["currency"] != (string)payment["amount"]["currency"])
                return Error(422, "Unprocessable Entity", "The currency of the refund does not match that of the payment.", "amount");
            var left = Value(payment["amount"]) - refunds.Sum(r => Value(r["amount"]));
            if (Value(body["amount"]) > left)
                return Error(422, "Unprocessable Entity", "The amount of the refund exceeds the amount available for refunding (" + left.ToString("0.00", CultureInfo.InvariantCulture) + ").", "amount");
            var refund = new JObject
            {
                ["resource"] = "refund", ["id"] = "re_" + Guid.NewGuid().ToString("N").Substring(0, 10), ["amount"] = body["amount"],
                ["description"] = body["description"], ["status"] = "refunded", ["createdAt"] = DateTime.UtcNow, ["paymentId"] = payment["id"],
            };
            refunds.Add(refund);
            Save();
            return Response.Json(refund, 201);
        }

        /// <summary>The customer's checkout: a page with the outcomes; ?status=paid (or failed, canceled, expired; &amp;method= the method chosen) sets it and returns to the shop.</summary>
        private Response Checkout(Request request)
        {
            var id = request.Path.Substring("/checkout/".Length);
            var payment = (Data["Accounts"] as JObject)?.Properties().SelectMany(a => (JArray)a.Value["Payments"] ?? new JArray()).Cast<JObject>().FirstOrDefault(p => (string)p["id"] == id);
            if (payment == null) return new Response(404, "Onbekende betaling " + id);
            var status = request.Query["status"];
            if ((string)payment["status"] != "open" || !new[] { "paid", "failed", "canceled", "expired" }.Contains(status))
                return new Response(200, $"<html><body><h1>{payment["description"]}: {payment["amount"]["currency"]} {payment["amount"]["value"]}</h1><p>Status: {payment["status"]}</p>"
                    + string.Concat(new[] { "paid", "failed", "canceled", "expired" }.Select(s => $"<a href=\"?status={s}\">{s}</a> ")) + "</body></html>", "text/html; charset=utf-8");
            // Mollie posts the payment id to webhookUrl on each status change; nothing is posted
            // here, so the new status is seen only by fetching the payment. Of the timestamps only
            // paidAt is set, not failedAt, canceledAt or expiredAt.
            payment["status"] = status;
            if (status == "paid") payment["paidAt"] = DateTime.UtcNow;
            if (request.Query["method"] != null) payment["method"] = request.Query["method"];
            Save();
            var response = new Response(302, "");
            response.Headers["Location"] = (string)payment["redirectUrl"];
            return response;
        }
    }
}
