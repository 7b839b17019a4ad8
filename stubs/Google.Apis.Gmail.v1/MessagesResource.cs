// Stand-in for Google.Apis.Gmail.v1 (not served here): only the members this project calls.
using System;
using System.IO;
using Google.Apis.Gmail.v1.Data;
using Google.Apis.Services;
using Google.Apis.Upload;

namespace Google.Apis.Gmail.v1
{
    public class MessagesResource
    {
        private readonly IClientService _service;
        public MessagesResource(IClientService service) { _service = service; }

        /// <summary>Sends the message in the stream (of the given content type) as the user; "me" is the signed-in user.</summary>
        public SendMediaUpload Send(Message body, string userId, Stream stream, string contentType) =>
            new SendMediaUpload(_service, body, userId, stream, contentType);

        /// <summary>An upload to upload/gmail/v1/users/{userId}/messages/send, done by the served resumable upload client.</summary>
        public class SendMediaUpload : ResumableUpload<Message, Message>
        {
            public SendMediaUpload(IClientService service, Message body, string userId, Stream stream, string contentType)
                : base(service, "upload/gmail/v1/users/" + Uri.EscapeDataString(userId) + "/messages/send", "POST", stream, contentType)
            {
                Body = body;
            }
        }
    }
}
