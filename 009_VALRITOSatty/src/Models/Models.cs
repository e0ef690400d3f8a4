/*
 * Plain data shapes for the licence web API. Each class is a bag of public get/set properties with
 * no logic of its own, except two members: __AppVersionInfo checks whether a date falls inside a
 * version's validity window, and __ApiHttpException carries the HTTP status and raw body of a
 * failed answer so that callers can inspect both after catching it.
 */
using System;
using System.Net;

namespace VALRITO.Satty.Models
{
    // JSON shapes of the licence web API, as __SattyClient sends and reads them.

    public class __UserModel
    {
        /// <summary>
        /// UserID is an int, while the organization and contact ids further down are long.
        /// </summary>
        public int UserID { get; set; }
        public string UserULID { get; set; }
        public string ProfileCode { get; set; }
        public string Name { get; set; }
        public string Email { get; set; }
        public string NickName { get; set; }
        public string VatID { get; set; }
        public string OrgName { get; set; }
        /// <summary>
        /// A plain DateTime, so the kind or offset the server meant is not kept here, unlike
        /// __TimeResponse.Local.
        /// </summary>
        public DateTime CreatedAt { get; set; }
        public long OrganizationID { get; set; }
        public long ContactID { get; set; }
    }

    public class __ContactInfo
    {
        public long ContactID { get; set; }
        public string FirstName { get; set; }
        public string FullName { get; set; }
    }

    public class __PostContactRequest
    {
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string JobTitle { get; set; }
        public string Email { get; set; }
        public string PhoneNumber { get; set; }
        public string SecondaryPhoneNumber { get; set; }
        public long OrganizationID { get; set; }
        /// <summary>
        /// Nullable, so "no location" and "no address" can be sent as null. OrganizationID cannot
        /// be null, so when it is left unset it defaults to 0.
        /// </summary>
        public long? OrgLocationID { get; set; }
        public int? AddressID { get; set; }
        public string Notes { get; set; }
    }

    /// <summary>
    /// Declares no properties, so only the fact that an answer came back can be taken from it.
    /// </summary>
    public class __CanCreateUserResponse
    {
    }

    public class __ApiKey
    {
        public string ApiKey { get; set; }
    }

    public class __OrganizationInfo
    {
        public long OrganizationID { get; set; }
        public string OrganizationULID { get; set; }
        public string Name { get; set; }
        public string NickName { get; set; }
        public string Email { get; set; }
        public string VatID { get; set; }
        public string PhoneNumber { get; set; }
        public string Website { get; set; }
    }

    public class __PostOrganizationRequest
    {
        public string Name { get; set; }
        public string VatID { get; set; }
        public string Email { get; set; }
        public string PhoneNumber { get; set; }
        /// <summary>
        /// Not nullable: a request built without a parent sends 0.
        /// </summary>
        public long ParentOrganizationID { get; set; }
        public string WebSite { get; set; }
    }

    public class __LicenceInfo
    {
        public long LicenceID { get; set; }
        public string LicenceULID { get; set; }
        public string AppULID { get; set; }
        public string EndUserName { get; set; }
        public string EndUserNickName { get; set; }
        public DateTime CreatedAt { get; set; }
    }

    public class __LicenceDetailDto
    {
        public int ProductID { get; set; }
        public string ProductDetail { get; set; }
    }

    public class __PostLicenceDetailRequestDto
    {
        public long LicenceID { get; set; }
        public string LicenceULID { get; set; }
        public int QtyIncrement { get; set; }
        public string ProductUlidOrSKU { get; set; }
        public string ProductDetail { get; set; }
        public string Notes { get; set; }
    }

    public class __TimeResponse
    {
        /// <summary>
        /// DateTimeOffset keeps the server's own UTC offset alongside the time.
        /// </summary>
        public DateTimeOffset Local { get; set; }
    }

    public class __AppModel
    {
        public int AppID { get; set; }
        public string Name { get; set; }
    }

    public class __AppVersionInfo
    {
        public string Version { get; set; }
        public string Description { get; set; }
        public string AlertMsg { get; set; }
        public string StartMsg { get; set; }
        public string InfoMsg { get; set; }
        /// <summary>
        /// Both bounds are optional. A missing bound leaves that side of the window open, so a
        /// version with neither bound is valid on any date.
        /// </summary>
        public DateTime? ValidFrom { get; set; }
        public DateTime? ValidUntil { get; set; }

        /// <summary>True when the date lies within the version's validity; otherwise the reason.</summary>
        public bool IsValidForDate(DateTime date, out string errorMessage)
        {
            // Starts as null. The method's result depends only on whether a message was set below.
            errorMessage = null;
            // The lower bound is checked first, so at most one message is produced. The comparison
            // includes time of day: with ValidUntil at midnight, a date later on that same day is
            // past it and reports the version as expired. The :d format follows the current
            // culture.
            if (ValidFrom.HasValue && date < ValidFrom.Value)
                errorMessage = $"La versión {Version} no es válida hasta el {ValidFrom.Value:d}";
            else if (ValidUntil.HasValue && date > ValidUntil.Value)
                errorMessage = $"La versión {Version} caducó el {ValidUntil.Value:d}";
            // True exactly when neither bound was broken. For example, a date one day before
            // ValidFrom gives false with the "no es válida hasta" message.
            return errorMessage == null;
        }
    }

    public class __AppUsageLogRequest
    {
        public string AppULID { get; set; }
        public string EndUserOrganizationULID { get; set; }
        public string AppVersion { get; set; }
        public string ComputerName { get; set; }
    }

    public class __LicenceQuote
    {
    }

    public class __LicensedProductModel
    {
        public int AppID { get; set; }
        public string SKU { get; set; }
    }

    public class __PostLicenceRequest
    {
        public string OrganizationUlidOrOrganizationVatID { get; set; }
        public string EndUserOrgUlidOrEndUserOrgVatID { get; set; }
        public string AppUlidOrName { get; set; }
    }

    public class __ApiErrorDto
    {
        public string Message { get; set; }
    }

    public class __ResetPasswordRequest
    {
        public int UserID { get; set; }
        public string UserULID { get; set; }
        public string NewPassword { get; set; }
    }

    /// <summary>
    /// Same three properties as __ResetPasswordRequest and __DeleteUserRequest.
    /// </summary>
    public class UserActionRequest
    {
        public int UserID { get; set; }
        public string UserULID { get; set; }
        public string NewPassword { get; set; }
    }

    public class __DeleteUserRequest
    {
        public int UserID { get; set; }
        public string UserULID { get; set; }
        public string NewPassword { get; set; }
    }

    public class __PostUserRequest
    {
        public string Email { get; set; }
        public string Name { get; set; }
        public string NickName { get; set; }
        public string Password { get; set; }
        public long ContactID { get; set; }
    }

    public class __PutUserRequest
    {
        public int UserID { get; set; }
        public string UserULID { get; set; }
        public string Email { get; set; }
        public string Name { get; set; }
        public string NickName { get; set; }
        public long ContactID { get; set; }
    }

    public class __PostApiKeyRequest
    {
        public string ApiKey { get; set; }
        public string Description { get; set; }
        public long OrgID { get; set; }
        public int AppID { get; set; }
    }

    public class __ApiKeyDto
    {
        public string ApiKey { get; set; }
    }

    public class __Pdf2Json_ApiKeyRequest
    {
        public string ClientName { get; set; }
        public string ClientVatNumber { get; set; }
    }

    public class __Pdf2Json_ApiKeyResponse
    {
        public string ApiKey { get; set; }
    }

    /// <summary>An HTTP error answer of the API, with its status and body.</summary>
    public class __ApiHttpException : Exception
    {
        /// <summary>
        /// Both values are set once in the constructor and are read-only afterwards.
        /// </summary>
        public HttpStatusCode StatusCode { get; }
        public string Body { get; }

        /// <summary>
        /// The message becomes Exception.Message. The status and the body are kept apart so that a
        /// handler can branch on the code and still show the server's text.
        /// </summary>
        public __ApiHttpException(HttpStatusCode statusCode, string message, string body) : base(message)
        {
            StatusCode = statusCode;
            Body = body;
        }
    }
}
