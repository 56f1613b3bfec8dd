/*
 * Declares the NC and device event interfaces, each with one delegate per method, plus enums used
 * only as parameter and type names. Each delegate's parameter list repeats its interface method's
 * in the same order and types, so a sink implementing the interface can pass its arguments
 * straight on to a handler.
 */
namespace PCOMMSERVERLib
{
    /// <summary>
    /// Event interfaces, their handler delegates and the enums that the sink helpers and the
    /// program name. Only what is used is declared; the enums carry no members because no caller
    /// names one.
    /// </summary>
    public interface _IPmacNCEvents
    {
        /// <summary>
        /// ncerrormode and ncerrortype are typed by enums with no members, so a handler sees only
        /// the number: (NCERRORTYPE)3 prints as 3.
        /// </summary>
        void Error(int i, NCERRORMODE ncerrormode, NCERRORTYPE ncerrortype, int ncaxis, int numParams, short mcResult, string mcMessage);
        void Message(int i, string mcMessage);
        void Progress(int i, int percentComplete);
        void MessageQuery(int i, int qID, string mcQuestion);
        void SearchProgress(int i, int percentComplete);
        /// <summary>
        /// cKCoord arrives as a plain object, and a handler must cast it itself.
        /// </summary>
        void Change(int i, int propMask, object cKCoord);
        void ClearError(int i, NCERRORMODE ncerrormode, NCERRORTYPE ncerrortype, int ncaxis, int numParams, short mcResult);
        void DataReady(int i);
    }

    /// <summary>
    /// A delegate and its interface method must change together, or a sink can no longer forward
    /// the call.
    /// </summary>
    public delegate void _IPmacNCEvents_ErrorEventHandler(int i, NCERRORMODE ncerrormode, NCERRORTYPE ncerrortype, int ncaxis, int numParams, short mcResult, string mcMessage);
    public delegate void _IPmacNCEvents_MessageEventHandler(int i, string mcMessage);
    public delegate void _IPmacNCEvents_ProgressEventHandler(int i, int percentComplete);
    public delegate void _IPmacNCEvents_MessageQueryEventHandler(int i, int qID, string mcQuestion);
    public delegate void _IPmacNCEvents_SearchProgressEventHandler(int i, int percentComplete);
    public delegate void _IPmacNCEvents_ChangeEventHandler(int i, int propMask, object cKCoord);
    public delegate void _IPmacNCEvents_ClearErrorEventHandler(int i, NCERRORMODE ncerrormode, NCERRORTYPE ncerrortype, int ncaxis, int numParams, short mcResult);
    public delegate void _IPmacNCEvents_DataReadyEventHandler(int i);

    public interface _IPmacDeviceEvents
    {
        /// <summary>
        /// The device Message carries an extra bool isSent that the NC Message lacks, so the two
        /// handler types cannot be swapped.
        /// </summary>
        void Message(int i, string mcMessage, bool isSent);
        void Progress(int i, int percentComplete);
        void Error(int i, string mcErrorSource, int mcResult, int mcError, string mcErrorMessage);
        void Interrupt(int i, int mcInterrupt);
        void Unsolicited(int i, string mcMessage);
        void DataReady(int i);
    }

    public delegate void _IPmacDeviceEvents_MessageEventHandler(int i, string mcMessage, bool isSent);
    public delegate void _IPmacDeviceEvents_ProgressEventHandler(int i, int percentComplete);
    public delegate void _IPmacDeviceEvents_ErrorEventHandler(int i, string mcErrorSource, int mcResult, int mcError, string mcErrorMessage);
    public delegate void _IPmacDeviceEvents_InterruptEventHandler(int i, int mcInterrupt);
    public delegate void _IPmacDeviceEvents_UnsolicitedEventHandler(int i, string mcMessage);
    public delegate void _IPmacDeviceEvents_DataReadyEventHandler(int i);

    /// <summary>
    /// With no members, the default value is 0, and any int can still be stored by a cast.
    /// </summary>
    public enum NCERRORMODE
    {
    }

    public enum NCERRORTYPE
    {
    }

    public enum EPmacStatusRegisterBits
    {
    }

    public enum EPmacMotorState
    {
    }

    public enum EPmacMotorStatusRegisterBits
    {
    }

    public enum EPmacCoordStatusRegisterBits
    {
    }

    public enum EPmacErrorSeverity
    {
    }
}
