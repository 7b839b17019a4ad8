/*
 * Defines a second set of right keys as flat strings that start with an underscore and join words
 * with underscores instead of dots. A typical area has a base key plus derived keys built by
 * appending the private suffixes _NewEdit and _Delete, so Costs_New is _Costs_NewEdit and
 * Costs_Delete is _Costs_Delete. Finer rights, such as the Limited keys, are written out in full
 * instead. All values are const, so they are resolved at compile time and copied into calling
 * assemblies.
 */
namespace Garrofen.Business.Interfaces.Models
{
    public class UserRightPathV2
    {
        public const string Accommodations = "_Accommodations";
        /// <summary>
        /// Built from a repeated literal rather than from the Accommodations constant. Changing the
        /// base value alone therefore leaves this key and the Delete key unchanged.
        /// </summary>
        public const string Accommodations_New = "_Accommodations" + NewEdit;
        public const string Accommodations_Delete = "_Accommodations" + Delete;
        /// <summary>
        /// The Limited keys do not use the suffix constants. Each one adds a single literal segment
        /// to _Accommodations_Limited, giving keys such as _Accommodations_Limited_Images.
        /// </summary>
        public const string Accommodations_Limited = "_Accommodations_Limited";
        public const string Accommodations_Limited_Features = "_Accommodations_Limited_Features";
        public const string Accommodations_Limited_Images = "_Accommodations_Limited_Images";
        public const string Accommodations_Limited_Descriptions = "_Accommodations_Limited_Descriptions";
        public const string Accommodations_Limited_CleanState = "_Accommodations_Limited_CleanState";
        public const string Accommodations_ChangeRequest = "_Accommodations_ChangeRequest";
        public const string Features = "_Features";
        public const string Features_New = "_Features" + NewEdit;
        public const string Features_Delete = "_Features" + Delete;
        public const string AccommodationGroup = "_AccommodationGroup";
        public const string AccommodationGroup_New = "_AccommodationGroup" + NewEdit;
        public const string AccommodationGroup_Delete = "_AccommodationGroup" + Delete;
        /// <summary>
        /// Every area from Costs through Reports follows the same pattern of a base key, a _NewEdit
        /// key and a _Delete key.
        /// </summary>
        public const string Costs = "_Costs";
        public const string Costs_New = "_Costs" + NewEdit;
        public const string Costs_Delete = "_Costs" + Delete;
        public const string Guests = "_Guests";
        public const string Guests_New = "_Guests" + NewEdit;
        public const string Guests_Delete = "_Guests" + Delete;
        public const string Owners = "_Owners";
        public const string Owners_New = "_Owners" + NewEdit;
        public const string Owners_Delete = "_Owners" + Delete;
        public const string Users = "_Users";
        public const string Users_New = "_Users" + NewEdit;
        public const string Users_Delete = "_Users" + Delete;
        public const string Touroperators = "_Touroperators";
        public const string Touroperators_New = "_Touroperators" + NewEdit;
        public const string Touroperators_Delete = "_Touroperators" + Delete;
        public const string PaymentMethods = "_PaymentMethods";
        public const string PaymentMethods_New = "_PaymentMethods" + NewEdit;
        public const string PaymentMethods_Delete = "_PaymentMethods" + Delete;
        public const string DocumentLayouts = "_DocumentLayouts";
        public const string DocumentLayouts_New = "_DocumentLayouts" + NewEdit;
        public const string DocumentLayouts_Delete = "_DocumentLayouts" + Delete;
        public const string Prices = "_Prices";
        public const string Prices_New = "_Prices" + NewEdit;
        public const string Prices_Delete = "_Prices" + Delete;
        public const string Actions = "_Actions";
        public const string Actions_New = "_Actions" + NewEdit;
        public const string Actions_Delete = "_Actions" + Delete;
        public const string Rateplans = "_Rateplans";
        public const string Rateplans_New = "_Rateplans" + NewEdit;
        public const string Rateplans_Delete = "_Rateplans" + Delete;
        public const string Arrangements = "_Arrangements";
        public const string Arrangements_New = "_Arrangements" + NewEdit;
        public const string Arrangements_Delete = "_Arrangements" + Delete;
        public const string Holidays = "_Holidays";
        public const string Holidays_New = "_Holidays" + NewEdit;
        public const string Holidays_Delete = "_Holidays" + Delete;
        public const string Reviews = "_Reviews";
        public const string Reviews_New = "_Reviews" + NewEdit;
        public const string Reviews_Delete = "_Reviews" + Delete;
        public const string LettersAndMailings = "_LettersAndMailings";
        public const string LettersAndMailings_New = "_LettersAndMailings" + NewEdit;
        public const string LettersAndMailings_Delete = "_LettersAndMailings" + Delete;
        public const string Tasks = "_Tasks";
        public const string Tasks_New = "_Tasks" + NewEdit;
        public const string Tasks_Delete = "_Tasks" + Delete;
        public const string Analysis = "_Analysis";
        public const string Analysis_New = "_Analysis" + NewEdit;
        public const string Analysis_Delete = "_Analysis" + Delete;
        public const string Reports = "_Reports";
        public const string Reports_New = "_Reports" + NewEdit;
        public const string Reports_Delete = "_Reports" + Delete;
        /// <summary>
        /// Favorites has a base key and a NewEdit key but no Delete key.
        /// </summary>
        public const string Favorites = "_Favorites";
        public const string Favorites_New = "_Favorites" + NewEdit;

        public const string Payments = "_Payments";
        public const string Payments_New = "_Payments" + NewEdit;
        /// <summary>
        /// Payments_Edit is the literal _Payments_Edit and is a separate key from Payments_New,
        /// whose value is _Payments_NewEdit. A check for one does not match the other.
        /// </summary>
        public const string Payments_Edit = "_Payments_Edit";
        /// <summary>
        /// Despite the New in its name, this key is _Payments_Refund and contains no _NewEdit
        /// segment.
        /// </summary>
        public const string Payments_New_Refund = "_Payments_Refund";
        public const string Payments_Delete = "_Payments" + Delete;

        public const string BlockAccommodation = "_BlockAccommodation";
        public const string BlockAccommodation_New = "_BlockAccommodation" + NewEdit;
        /// <summary>
        /// Evaluates to _BlockAccommodation_NewEdit_WithoutReason. The extra segment comes after
        /// NewEdit, so the value starts with the full text of BlockAccommodation_New.
        /// </summary>
        public const string BlockAccommodation_New_WithoutReason = "_BlockAccommodation" + NewEdit+ "_WithoutReason";
        public const string BlockAccommodation_Delete = "_BlockAccommodation" + Delete;

        public const string Reservations = "_Reservations";
        public const string Reservations_New = "_Reservations" + NewEdit;
        /// <summary>
        /// Each of these four keys appends one more segment after _NewEdit, for example
        /// _Reservations_NewEdit_Option. They begin with the text of Reservations_New, but an exact
        /// string comparison treats them as separate keys.
        /// </summary>
        public const string Reservations_New_EmptyTouroperatorAllowed = "_Reservations" + NewEdit + "_EmptyTouroperatorAllowed";
        public const string Reservations_New_EmptySourceAllowed = "_Reservations" + NewEdit + "_EmptySourceAllowed";
        public const string Reservations_New_Option = "_Reservations" + NewEdit + "_Option";
        public const string Reservations_New_Confirmation = "_Reservations" + NewEdit + "_Confirmation";
        public const string Reservations_New_Invoice = "_Reservations" + NewEdit + "_Invoice";
        public const string Reservations_New_Cancellation = "_Reservations" + NewEdit + "_Cancellation";
        public const string Reservations_Delete = "_Reservations" + Delete;
        /// <summary>
        /// The Limited reservation keys each add one literal segment to _Reservations_Limited, one
        /// for each field or action, such as CheckinOut, Memo or the five numbered free fields.
        /// </summary>
        public const string Reservations_Limited = "_Reservations_Limited";
        public const string Reservations_Limited_CheckinOut = "_Reservations_Limited_CheckinOut";
        public const string Reservations_Limited_Memo = "_Reservations_Limited_Memo";
        public const string Reservations_Limited_Travelers = "_Reservations_Limited_Travelers";
        public const string Reservations_Limited_CostLinesAdd = "_Reservations_Limited_CostLinesAdd";
        public const string Reservations_Limited_CostLinesEdit = "_Reservations_Limited_CostLinesEdit";
        public const string Reservations_Limited_Color = "_Reservations_Limited_Color";
        public const string Reservations_Limited_Flag = "_Reservations_Limited_Flag";
        public const string Reservations_Limited_Emergency = "_Reservations_Limited_Emergency";
        public const string Reservations_Limited_Freefield1 = "_Reservations_Limited_Freefield1";
        public const string Reservations_Limited_Freefield2 = "_Reservations_Limited_Freefield2";
        public const string Reservations_Limited_Freefield3 = "_Reservations_Limited_Freefield3";
        public const string Reservations_Limited_Freefield4 = "_Reservations_Limited_Freefield4";
        public const string Reservations_Limited_Freefield5 = "_Reservations_Limited_Freefield5";
        public const string Reservations_Limited_MoveAccommodation = "_Reservations_Limited_MoveAccommodation";
        public const string Reservations_Limited_Touroperator = "_Reservations_Limited_Touroperator";
        public const string Reservations_Limited_Source = "_Reservations_Limited_Source";
        /// <summary>
        /// Audit, EditInPast and Check attach directly to _Reservations, without the Limited
        /// segment.
        /// </summary>
        public const string Reservations_Audit = "_Reservations_Audit";
        public const string Reservations_EditInPast = "_Reservations_EditInPast";
        public const string Reservations_Check = "_Reservations_Check";

        /// <summary>
        /// This key and the Settings and File keys below have no NewEdit or Delete variants.
        /// </summary>
        public const string ChannelReservations = "_ChannelReservations";

        public const string Settings = "_Settings";
        /// <summary>
        /// Settings_Edit is the literal _Settings_Edit and does not use the NewEdit suffix.
        /// </summary>
        public const string Settings_Edit = "_Settings_Edit";
        public const string Settings_Park = "_Settings_Park";
        public const string Settings_Connections = "_Settings_Connections";
        public const string File = "_File";
        /// <summary>
        /// These private suffixes build the derived keys above. C# resolves constants regardless of
        /// declaration order, so declaring them after their uses is allowed. Because they are
        /// private, callers cannot compose keys themselves and must use the public constants.
        /// </summary>
        private const string NewEdit = "_NewEdit";
        private const string Delete  = "_Delete";
    }   
}
