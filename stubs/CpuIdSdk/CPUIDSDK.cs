// STAND-IN for the licensed CPUID SDK (cpuidsdk.dll), which is not available here.
// It answers as an expired evaluation: Init reports error 1 (evaluation) with extended error 2
// (expired), whatever it is given, so CpuIdProvider falls back to its blank provider. Nothing
// makes it report success. The readings are never reached after a failed Init and throw.
using System;

/// <summary>
/// CreateInstance always returns true, and Close and DestroyInstance do nothing, so a caller's
/// setup and teardown calls succeed around the failing Init. Each reading method throws
/// InvalidOperationException rather than returning a value, so any reading made after a failed Init
/// shows up as an exception, not as a zero or empty result.
/// </summary>
public class CPUIDSDK
{
    private const int EvaluationError = 0x1;
    private const int EvaluationExpired = 0x2;

    public bool CreateInstance() { return true; }

    public bool Init(string dllPath, string dllFilename, uint configFlag, ref int errorCode, ref int extendedErrorCode)
    {
        errorCode = EvaluationError;
        extendedErrorCode = EvaluationExpired;
        return false;
    }

    public void Close() { }
    public void DestroyInstance() { }

    private static Exception NotInitialised() { return new InvalidOperationException("The CPUID SDK is not initialised."); }

    public string GetBIOSDate() { throw NotInitialised(); }
    public string GetBIOSVendor() { throw NotInitialised(); }
    public string GetBIOSVersion() { throw NotInitialised(); }
    public string GetNorthBridgeVendor() { throw NotInitialised(); }
    public string GetNorthBridgeRevision() { throw NotInitialised(); }
    public string GetNorthBridgeModel() { throw NotInitialised(); }
    public string GetSouthBridgeVendor() { throw NotInitialised(); }
    public string GetSouthBridgeRevision() { throw NotInitialised(); }
    public string GetSouthBridgeModel() { throw NotInitialised(); }
    public int GetNumberOfProcessors() { throw NotInitialised(); }
    public float GetBusFrequency() { throw NotInitialised(); }
    public uint GetProcessorID(int processor) { throw NotInitialised(); }
    public int GetProcessorCoreCount(int processor) { throw NotInitialised(); }
    public int GetProcessorThreadCount(int processor) { throw NotInitialised(); }
    public string GetProcessorName(int processor) { throw NotInitialised(); }
    public string GetProcessorCodeName(int processor) { throw NotInitialised(); }
    public string GetProcessorSpecification(int processor) { throw NotInitialised(); }
    public string GetProcessorPackage(int processor) { throw NotInitialised(); }
    public string GetProcessorStepping(int processor) { throw NotInitialised(); }
    public float GetProcessorManufacturingProcess(int processor) { throw NotInitialised(); }
    public float GetProcessorRatedBusFrequency(int processor) { throw NotInitialised(); }
    public int GetProcessorMaxCacheLevel(int processor) { throw NotInitialised(); }
    public float GetProcessorCoreClockFrequency(int processor, int core) { throw NotInitialised(); }
    public float GetProcessorCoreClockMultiplier(int processor, int core) { throw NotInitialised(); }
    public int GetProcessorCoreThreadCount(int processor, int core) { throw NotInitialised(); }
    public float GetProcessorCoreTemperature(int processor, int core) { throw NotInitialised(); }
    public int GetMemoryType() { throw NotInitialised(); }
    public int GetMemorySize() { throw NotInitialised(); }
    public float GetMemoryClockFrequency() { throw NotInitialised(); }
    public int GetMemoryNumberOfChannels() { throw NotInitialised(); }
    public float GetMemoryCASLatency() { throw NotInitialised(); }
    public int GetMemoryRAStoCASDelay() { throw NotInitialised(); }
    public int GetMemoryRASPrecharge() { throw NotInitialised(); }
    public int GetMemoryTRAS() { throw NotInitialised(); }
    public int GetMemoryTRC() { throw NotInitialised(); }
    public int GetMemoryCommandRate() { throw NotInitialised(); }
    public string GetMainboardVendor() { throw NotInitialised(); }
    public string GetMainboardModel() { throw NotInitialised(); }
    public string GetMainboardRevision() { throw NotInitialised(); }
    public string GetMainboardSerialNumber() { throw NotInitialised(); }
    public string GetSystemManufacturer() { throw NotInitialised(); }
    public string GetSystemProductName() { throw NotInitialised(); }
    public string GetSystemVersion() { throw NotInitialised(); }
    public string GetSystemSerialNumber() { throw NotInitialised(); }
    public string GetSystemUUID() { throw NotInitialised(); }
}
