/*
 * ServiceStack request DTOs for account-level maintenance: updating channel IDs for a database,
 * refreshing, logging out or fetching a connection string per database, and saving an account.
 * Only ChannelManagerUpdateIds lacks an Authenticate attribute and carries a username and password
 * in its body instead, while the rest require a JWT session, so their callers send only the
 * database ID and command data.
 */
using System.Runtime.Serialization;
using ServiceStack;

namespace Garrofen.Api.Services
{
	[Route("/ChannelManagerUpdateIds", "POST")]
	[DataContract]
	public class ChannelManagerUpdateIds : IReturnVoid
	{
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string Username { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string Password { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "integer")]
		public int DatabaseId { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string CommandType { get; set; }

		/// <summary>
		/// Not marked required, so it may arrive null or empty.
		/// </summary>
		[DataMember]
		[ApiMember(DataType = "int")]
		public int[] UpdateChannelIds { get; set; }
	}

	/// <summary>
	/// Same payload as ChannelManagerUpdateIds minus the credentials, whose role the jwt session
	/// takes over.
	/// </summary>
	[Authenticate("jwt")]
	[Route("/ChannelManagerUpdateIdsAuth", "POST")]
	[DataContract]
	public class ChannelManagerUpdateIdsAuth : IReturnVoid
	{
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "integer")]
		public int DatabaseId { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string CommandType { get; set; }

		[DataMember]
		[ApiMember(DataType = "int")]
		public int[] UpdateChannelIds { get; set; }
	}

	[Authenticate("jwt")]
	[Route("/RefreshConnectionStringAuth", "POST")]
	[DataContract]
	public class RefreshConnectionStringAuth : IReturn<bool>
	{
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "integer")]
		public int DatabaseId { get; set; }
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "integer")]
		public string userIdentifier { get; set; }
	}

	[Authenticate("jwt")]
	[Route("/LogoutConnectionStringAuth", "POST")]
	[DataContract]
	public class LogoutConnectionStringAuth : IReturn<bool>
	{
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "integer")]
		public int DatabaseId { get; set; }
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "integer")]
		public string userIdentifier { get; set; }
	}

	/// <summary>
	/// Unlike the refresh and logout requests, this one returns a string rather than a bool and
	/// also requires a stated reason for access.
	/// </summary>
	[Authenticate("jwt")]
	[Route("/GetConnectionStringAuth", "POST")]
	[DataContract]
	public class GetConnectionStringAuth : IReturn<string>
	{
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "integer")]
		public int DatabaseId { get; set; }
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string DatabaseAccessReason { get; set; }
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "integer")]
		public string userIdentifier { get; set; }
	}

	/// <summary>
	/// No verbs are listed, so ServiceStack matches this route for any HTTP method.
	/// </summary>
	[Route("/SaveAccount")]
	[Authenticate("jwt")]
	public class SaveAccount : IReturnVoid
	{
		public AccountViewModel Account { get; set; }
	}


}
