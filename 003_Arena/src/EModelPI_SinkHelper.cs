/*
 * Forwards each EModelPI callback to the public delegate field of the same name and does nothing
 * when that field is null. Every method reads its field at call time, so handlers can be attached
 * or removed after construction and the next callback sees the change. Most values the interface
 * passes by ref are handed to the delegate as out, so a handler's value replaces the caller's, and
 * with no handler the caller gets its own value back. SimanError and OnFileWrite keep ref all the
 * way, so their handlers also receive what was sent.
 */
using System;
using System.Runtime.InteropServices;
namespace Arena{
  /// <summary>
  /// With ClassInterfaceType.None no class interface is generated, so COM callers reach this object
  /// only through the interfaces it implements, here EModelPI.
  /// </summary>
  [ClassInterface(ClassInterfaceType.None)]
  sealed internal class EModelPI_SinkHelper : EModelPI
  {
    /// <summary>
    /// One field per callback, each starting null; null means the matching method returns without
    /// effect, and assigning a delegate is the only way a caller receives that callback.
    /// </summary>
    public EModelPI_RealTimeGetMaxTimeAdvanceEventHandler m_RealTimeGetMaxTimeAdvanceDelegate;
    public EModelPI_RealTimeInitializeMaxTimeAdvanceEventHandler m_RealTimeInitializeMaxTimeAdvanceDelegate;
    public EModelPI_SimanErrorEventHandler m_SimanErrorDelegate;
    public EModelPI_RealTimeTerminateEventHandler m_RealTimeTerminateDelegate;
    public EModelPI_RealTimeReceiveEventHandler m_RealTimeReceiveDelegate;
    public EModelPI_RealTimeSendEventHandler m_RealTimeSendDelegate;
    public EModelPI_RealTimeInitializeEventHandler m_RealTimeInitializeDelegate;
    public EModelPI_UserRuleEventHandler m_UserRuleDelegate;
    public EModelPI_UserFunctionEventHandler m_UserFunctionDelegate;
    public EModelPI_UserContinuousEquationsEventHandler m_UserContinuousEquationsDelegate;
    public EModelPI_OnClearStatisticsEventHandler m_OnClearStatisticsDelegate;
    public EModelPI_OnFileCloseEventHandler m_OnFileCloseDelegate;
    public EModelPI_OnFileWriteEventHandler m_OnFileWriteDelegate;
    public EModelPI_OnFileReadEventHandler m_OnFileReadDelegate;
    public EModelPI_OnKeystrokeEventHandler m_OnKeystrokeDelegate;
    public EModelPI_RunBreakEventHandler m_RunBreakDelegate;
    public EModelPI_RunRestartEventHandler m_RunRestartDelegate;
    public EModelPI_RunFastForwardEventHandler m_RunFastForwardDelegate;
    public EModelPI_RunResumeEventHandler m_RunResumeDelegate;
    public EModelPI_RunPauseEventHandler m_RunPauseDelegate;
    public EModelPI_RunStepEventHandler m_RunStepDelegate;
    public EModelPI_RunEndEventHandler m_RunEndDelegate;
    public EModelPI_RunEndSimulationEventHandler m_RunEndSimulationDelegate;
    public EModelPI_RunEndReplicationEventHandler m_RunEndReplicationDelegate;
    public EModelPI_RunBeginReplicationEventHandler m_RunBeginReplicationDelegate;
    public EModelPI_RunBeginSimulationEventHandler m_RunBeginSimulationDelegate;
    public EModelPI_RunBeginEventHandler m_RunBeginDelegate;
    public EModelPI_DocumentSaveEventHandler m_DocumentSaveDelegate;
    public EModelPI_DocumentOpenEventHandler m_DocumentOpenDelegate;
    /// <summary>
    /// The constructor sets this to 0, and no method in this class reads or changes it.
    /// </summary>
    public int m_dwCookie;
    /// <summary>
    /// With a handler, maxTimeAdvance ends up holding whatever the handler assigns; without one it
    /// comes back as passed, so 10 in gives 10 out.
    /// </summary>
    public void RealTimeGetMaxTimeAdvance(ref int maxTimeAdvance)
    {
      if (m_RealTimeGetMaxTimeAdvanceDelegate != null)
      {
        m_RealTimeGetMaxTimeAdvanceDelegate(out maxTimeAdvance);
        return;
      }
    }
    public void RealTimeInitializeMaxTimeAdvance()
    {
      if (m_RealTimeInitializeMaxTimeAdvanceDelegate != null)
      {
        m_RealTimeInitializeMaxTimeAdvanceDelegate();
        return;
      }
    }
    /// <summary>
    /// Only this handler gets msgType and msgNum by ref, so it can read the incoming codes before
    /// changing them; with no handler both return as sent.
    /// </summary>
    public void SimanError(string routineName, ref int msgType, ref int msgNum)
    {
      if (m_SimanErrorDelegate != null)
      {
        m_SimanErrorDelegate(routineName, ref msgType, ref msgNum);
        return;
      }
    }
    /// <summary>
    /// status follows the same rule: the handler's value if a handler is set, otherwise the
    /// caller's value unchanged.
    /// </summary>
    public void RealTimeTerminate(ref int status)
    {
      if (m_RealTimeTerminateDelegate != null)
      {
        m_RealTimeTerminateDelegate(out status);
        return;
      }
    }
    /// <summary>
    /// Both message and status are outputs for the handler, so the string the caller passed in is
    /// replaced; with no handler the caller's string and status return untouched.
    /// </summary>
    public void RealTimeReceive(ref string message, ref int status)
    {
      if (m_RealTimeReceiveDelegate != null)
      {
        m_RealTimeReceiveDelegate(out message, out status);
        return;
      }
    }
    /// <summary>
    /// message is passed by value, so only status can carry anything back to the caller.
    /// </summary>
    public void RealTimeSend(string message, ref int status)
    {
      if (m_RealTimeSendDelegate != null)
      {
        m_RealTimeSendDelegate(message, out status);
        return;
      }
    }
    public void RealTimeInitialize(string processName, string remoteProcessName, ref int status)
    {
      if (m_RealTimeInitializeDelegate != null)
      {
        m_RealTimeInitializeDelegate(processName, remoteProcessName, out status);
        return;
      }
    }
    /// <summary>
    /// result goes out to the handler; for example, a caller passing 0.0 whose handler assigns 3.5
    /// reads 3.5 back, and with no handler it still reads 0.0.
    /// </summary>
    public void UserRule(int entityID, int ruleID, ref double result)
    {
      if (m_UserRuleDelegate != null)
      {
        m_UserRuleDelegate(entityID, ruleID, out result);
        return;
      }
    }
    /// <summary>
    /// Same path as UserRule, with functionID in place of ruleID and the handler's result replacing
    /// the caller's.
    /// </summary>
    public void UserFunction(int entityID, int functionID, ref double result)
    {
      if (m_UserFunctionDelegate != null)
      {
        m_UserFunctionDelegate(entityID, functionID, out result);
        return;
      }
    }
    public void UserContinuousEquations()
    {
      if (m_UserContinuousEquationsDelegate != null)
      {
        m_UserContinuousEquationsDelegate();
        return;
      }
    }
    public void OnClearStatistics()
    {
      if (m_OnClearStatisticsDelegate != null)
      {
        m_OnClearStatisticsDelegate();
        return;
      }
    }
    public void OnFileClose(int fileNumber, string fileName)
    {
      if (m_OnFileCloseDelegate != null)
      {
        m_OnFileCloseDelegate(fileNumber, fileName);
        return;
      }
    }
    /// <summary>
    /// data is passed by ref, so the handler sees the caller's array and may swap in a different
    /// one; count is forwarded as given and is not checked against the array's length.
    /// </summary>
    public void OnFileWrite(int fileNumber, string fileName, int count, ref Array data)
    {
      if (m_OnFileWriteDelegate != null)
      {
        m_OnFileWriteDelegate(fileNumber, fileName, count, ref data);
        return;
      }
    }
    /// <summary>
    /// Unlike OnFileWrite, data goes to the handler as out, so the handler supplies the array and
    /// the caller's one is replaced; with no handler the caller keeps its own.
    /// </summary>
    public void OnFileRead(int fileNumber, string fileName, int count, ref Array data)
    {
      if (m_OnFileReadDelegate != null)
      {
        m_OnFileReadDelegate(fileNumber, fileName, count, out data);
        return;
      }
    }
    public void OnKeystroke(int keyCode)
    {
      if (m_OnKeystrokeDelegate != null)
      {
        m_OnKeystrokeDelegate(keyCode);
        return;
      }
    }
    /// <summary>
    /// RunBreak and the Run methods after it take no arguments and return nothing. This class
    /// forwards them in whatever order the caller uses and does not check or enforce a sequence.
    /// </summary>
    public void RunBreak()
    {
      if (m_RunBreakDelegate != null)
      {
        m_RunBreakDelegate();
        return;
      }
    }
    public void RunRestart()
    {
      if (m_RunRestartDelegate != null)
      {
        m_RunRestartDelegate();
        return;
      }
    }
    public void RunFastForward()
    {
      if (m_RunFastForwardDelegate != null)
      {
        m_RunFastForwardDelegate();
        return;
      }
    }
    public void RunResume()
    {
      if (m_RunResumeDelegate != null)
      {
        m_RunResumeDelegate();
        return;
      }
    }
    public void RunPause()
    {
      if (m_RunPauseDelegate != null)
      {
        m_RunPauseDelegate();
        return;
      }
    }
    public void RunStep()
    {
      if (m_RunStepDelegate != null)
      {
        m_RunStepDelegate();
        return;
      }
    }
    public void RunEnd()
    {
      if (m_RunEndDelegate != null)
      {
        m_RunEndDelegate();
        return;
      }
    }
    public void RunEndSimulation()
    {
      if (m_RunEndSimulationDelegate != null)
      {
        m_RunEndSimulationDelegate();
        return;
      }
    }
    public void RunEndReplication()
    {
      if (m_RunEndReplicationDelegate != null)
      {
        m_RunEndReplicationDelegate();
        return;
      }
    }
    public void RunBeginReplication()
    {
      if (m_RunBeginReplicationDelegate != null)
      {
        m_RunBeginReplicationDelegate();
        return;
      }
    }
    public void RunBeginSimulation()
    {
      if (m_RunBeginSimulationDelegate != null)
      {
        m_RunBeginSimulationDelegate();
        return;
      }
    }
    public void RunBegin()
    {
      if (m_RunBeginDelegate != null)
      {
        m_RunBeginDelegate();
        return;
      }
    }
    public void DocumentSave()
    {
      if (m_DocumentSaveDelegate != null)
      {
        m_DocumentSaveDelegate();
        return;
      }
    }
    public void DocumentOpen()
    {
      if (m_DocumentOpenDelegate != null)
      {
        m_DocumentOpenDelegate();
        return;
      }
    }
    /// <summary>
    /// Each assignment restates the default the field already has, so a new helper ignores every
    /// callback until the code that creates it assigns the delegates it needs.
    /// </summary>
    internal EModelPI_SinkHelper()
    {
      m_dwCookie = 0;
      m_RealTimeGetMaxTimeAdvanceDelegate = null;
      m_RealTimeInitializeMaxTimeAdvanceDelegate = null;
      m_SimanErrorDelegate = null;
      m_RealTimeTerminateDelegate = null;
      m_RealTimeReceiveDelegate = null;
      m_RealTimeSendDelegate = null;
      m_RealTimeInitializeDelegate = null;
      m_UserRuleDelegate = null;
      m_UserFunctionDelegate = null;
      m_UserContinuousEquationsDelegate = null;
      m_OnClearStatisticsDelegate = null;
      m_OnFileCloseDelegate = null;
      m_OnFileWriteDelegate = null;
      m_OnFileReadDelegate = null;
      m_OnKeystrokeDelegate = null;
      m_RunBreakDelegate = null;
      m_RunRestartDelegate = null;
      m_RunFastForwardDelegate = null;
      m_RunResumeDelegate = null;
      m_RunPauseDelegate = null;
      m_RunStepDelegate = null;
      m_RunEndDelegate = null;
      m_RunEndSimulationDelegate = null;
      m_RunEndReplicationDelegate = null;
      m_RunBeginReplicationDelegate = null;
      m_RunBeginSimulationDelegate = null;
      m_RunBeginDelegate = null;
      m_DocumentSaveDelegate = null;
      m_DocumentOpenDelegate = null;
    }
  }
}
