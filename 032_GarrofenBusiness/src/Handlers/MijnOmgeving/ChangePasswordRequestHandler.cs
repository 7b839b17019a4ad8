/*
 * Changes a customer's password after checking that the confirmation matches, that the new
 * password is at least 8 characters and that the current password is correct. Each outcome returns
 * its own result code, and the checks run in that order before any database access.
 */
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using System.Linq;

namespace Garrofen.Business.Handlers.MijnOmgeving
{
	public class ChangePasswordRequestHandler : IHandle<ChangePasswordRequest, ChangePasswordResult>
	{
		#region Private fields

		private readonly IUnitOfWork _unitofwork;

		#endregion Private fields

		#region Constructors

		public ChangePasswordRequestHandler(IUnitOfWork unitofwork)
		{
			_unitofwork = unitofwork;
		}

		#endregion Constructors

		#region Public methods

		public ChangePasswordResult Handle(ChangePasswordRequest message)
		{
			bool flag = message.NewPassword != message.NewPasswordConfirm;
			ChangePasswordResult result;

			if (flag)
			{
				result = ChangePasswordResult.ConformationPasswordWrong;
			}
			else
			{
				bool flag2 = message.NewPassword.Length < 8;
				if (flag2)
				{
					result = ChangePasswordResult.NewPasswordTooShort;
				}
				else
				{
					// The current password may be stored either plainly in Wachtwoord or encrypted
					// in Password, so the lookup accepts a match on either form together with the
					// email.
					string passWord = Cryptography.Encrypt(message.OriginalPassword);

					var entity = _unitofwork.Klant.FindWhere(u => u.Email == message.Email && (u.Wachtwoord == message.OriginalPassword || u.Password == passWord)).FirstOrDefault();

					bool flag3 = entity == null;
					if (flag3)
					{
						// An unknown email and a wrong current password both end here with
						// UnkownError.
						result = ChangePasswordResult.UnkownError;
					}
					else
					{
					string newPasswordHashed = Cryptography.Encrypt(message.NewPassword);

					// Update the password with the encrypted version
					entity.Password = newPasswordHashed;
						// Clearing Wachtwoord leaves the encrypted Password as the only stored
						// form, so later lookups succeed only through the encrypted comparison.
						entity.Wachtwoord = string.Empty;

						_unitofwork.Klant.Update(entity);
						// Commit persists the update; without it the change would stay staged in
						// the unit of work.
						_unitofwork.Commit();

						result = ChangePasswordResult.Success;
					}
				}
			}

			return result;
		}

		#endregion Public methods
	}
}
