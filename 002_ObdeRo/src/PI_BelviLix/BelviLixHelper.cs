/*
 * Holds the same prompt, card-entry, form-size and signature options as BelviLixStandardSettings,
 * but as plain fields with no database loading. An instance keeps whatever values its caller
 * assigns after construction.
 */
namespace ObdeRo.PI_BelviLix
{
    class BelviLixHelper
    {


        public bool EnableAmountConfirmationPrompt;

        public bool EnableCashBack;

        public bool EnableTipPrompt;

        public bool EnableDeviceInsertSwipeTap;
        public bool EnableDeviceKeyedEntry;

        public bool EnableDevicePin;

        public bool EnableDevicePrompt;

        public bool EnableDeviceSignature;

        public bool EnableKeyedEntry;

        public bool EnableSilentMode;

        public bool EnableWelcomeScreen;

        public bool ShowKeyed;
        public bool HideAdditionalInfo;
        public bool PromptResult;

        public int FormHeight;

        public int FormWidth;

        public int FormTimeout;



        public bool ExitFormIfApproved;

        public bool ExitFormIfNotApproved;

        public bool ExitFormOnDeviceError;
        public bool RequireSignatureDebit;
        public bool RequireSignatureGift;
        public bool RequireSignatureKeyed;


        /// <summary>
        /// Every option starts off, so a caller has to switch on each prompt or entry mode it
        /// wants. The constructor reads nothing and cannot fail.
        /// </summary>
        public BelviLixHelper()
        {
            EnableAmountConfirmationPrompt = false;
            EnableCashBack = false;
            EnableTipPrompt = false;
            EnableDeviceInsertSwipeTap = false;
            EnableDeviceKeyedEntry = false;
            EnableDevicePin = false;
            EnableDevicePrompt = false;
            EnableDeviceSignature = false;
            EnableKeyedEntry = false;
            EnableSilentMode = false;
            EnableWelcomeScreen = false;
            ShowKeyed = false;
            HideAdditionalInfo = false;
            PromptResult = false;
            // These three numbers are the same defaults BelviLixStandardSettings assigns. An
            // unchanged helper and a settings object built from an empty table therefore agree on
            // form height 423, width 400 and timeout 1200.
            FormHeight = 423;
            FormWidth = 400;
            FormTimeout = 1200;
            ExitFormIfApproved = false;
            ExitFormIfNotApproved = false;
            ExitFormOnDeviceError = false;
            RequireSignatureDebit = false;
            RequireSignatureGift = false;
            RequireSignatureKeyed = false;
        }



    }
}
