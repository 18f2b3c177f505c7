namespace JWS.Infrastructure.Helpers { class __x {} }
namespace JWSResources { class __y {} }
