namespace SerialMonitor
{
  using Shared;
  using System;
  using System.IO.Ports;
  using System.Linq;
  using System.Text;
  using System.Timers;

  /// <summary>
  /// Class for Communication between Brutus and MonitorSM
  /// </summary>
  public class SerialMonitorCom : ISerialSend
  {
    private Shared.Model.ComSettings comSetting;
    public Shared.Model.ComSettings ComSetting
    {
      get { return comSetting; }
      set { comSetting = value; }
    }

    private SerialPort myComPort;
    private Action<string, bool> receivedString;
    private Action<string> showError;
    private Timer timeoutComTimer;
    private Timer receivedEndTimer;
    private StringBuilder receivedTextString;

    private bool sendWithClearScreen;

    private bool comActive;
    public bool ComActive
    {
      get { return comActive; }
      set { comActive = value; }
    }

    private string receivedText = "";

    public double TimeOutReceivedText { get; set; } = 250;

    /// <summary>
    /// Constructor of SerialMonitorCom
    /// only used in the additional method
    /// </summary>
    /// <param name="ShowError"> delegate, send back errors that are not visible in the Terminal</param>
    /// <param name="ReceivedString">delegate, send back the received Text from MonitorSM</param>
    public SerialMonitorCom(Action<string> ShowError, Action<string, bool> ReceivedString)
    {
      receivedString = ReceivedString;
      showError = ShowError;
      timeoutComTimer = new Timer();
      // This timer starts disabled and nothing shown here enables it, so the timeout error fires
      // only if it is started elsewhere.
      timeoutComTimer.Interval = 5000;
      timeoutComTimer.Enabled = false;
      timeoutComTimer.Elapsed += TimeoutComTimer_Elapsed;

      receivedEndTimer = new Timer();
      // The interval is copied when the timer is created, so a later change to TimeOutReceivedText
      // takes effect only when a handler sets the interval again.
      receivedEndTimer.Interval = TimeOutReceivedText;
      // One tick per pause: a handler that runs longer than the interval gets no second tick
      // that would hand over an empty block.
      receivedEndTimer.AutoReset = false;
      receivedEndTimer.Enabled = false;
      receivedEndTimer.Elapsed += ReceivedEnd_Elapsed;

      receivedTextString = new StringBuilder();
    }

    /// <summary>
    /// open the configured Com-Port
    /// </summary>
    /// <returns></returns>
    public Boolean OpenComport()
    {
      if (!InitComPort())
      {
        return false;
      }

      try
      {
        myComPort.DataReceived += new SerialDataReceivedEventHandler(DataReceivedHandler);
        // Code page 1252 maps every byte to one character, so bytes outside ASCII arrive as single
        // characters instead of being replaced during decoding.
        myComPort.Encoding = Encoding.GetEncoding(1252);
        myComPort.Open();
        SerialPortEvents.MonoDataReceived.Watch(myComPort);
        // Null bytes must reach ReadExisting, because a null in the data is the signal to clear
        // the screen. DiscardNull keeps its default of false: Mono's SerialPort throws
        // NotImplementedException when it is set.

        ComActive = true;
        receivedTextString.Clear();
        // The menu request goes out right after a successful open, and if it throws, the catch
        // below reports an open error.
        SendMenuRequest();
        return true;
      }
      catch (Exception Exc)
      {
        // A port that opened before the failure is closed again.
        CloseComPort();
        if (Exc is UnauthorizedAccessException)
        {
          showError.Invoke(string.Format("Access to the com port '{0}' was denied", ComSetting.ComPort));
          ComActive = false;
        }
        else
        {
          showError.Invoke(string.Format("Error while opening com-port '{0}'", ComSetting.ComPort));
          ComActive = false;
        }

        return false;
      }
    }

    /// <summary>
    /// closes the Com-Port
    /// </summary>
    public void CloseComPort()
    {
      try
      {
        // Unsubscribing first keeps data that arrives during closing from reaching the handler.
        myComPort.DataReceived -= new SerialDataReceivedEventHandler(DataReceivedHandler);
        myComPort.Close();
        ComActive = false;
        receivedTextString.Clear();
        try
        {
          // Dispose errors are ignored, because the port already counts as inactive at this point.
          myComPort.Dispose();
        }
        catch (Exception)
        {
        }
      }
      catch (Exception Exc)
      {
        if (Exc is UnauthorizedAccessException)
        {
          showError.Invoke(string.Format("Access to the com port '{0}' was denied", ComSetting.ComPort));
        }
        else
        {
          showError.Invoke(string.Format("Error close Com-Port '{0}'", ComSetting.ComPort));
        }
      }
    }

    /// <summary>
    /// Sends a command via Com-Port to MonitorSM with CRC-Checksum
    /// </summary>
    /// <param name="Command">string with command</param>
    public void SendCommand(string Command)
    {
      // Non-ASCII characters are sent as '?' by the ASCII encoding.
      byte[] commandBytes = Encoding.ASCII.GetBytes(Command);
      // The extra last byte holds the checksum, so a 4-character command is sent as 5 bytes.
      byte[] telegram = new byte[commandBytes.Length + 1];
      Array.Copy(commandBytes, telegram, commandBytes.Length);

      try
      {
        // The checksum covers only the command bytes, not the trailing slot it is written into.
        telegram[telegram.Length - 1] =
          Shared.Helper.CRC8.GetChecksum(telegram, (telegram.Length - 1));
        myComPort.Write(telegram, 0, telegram.Length);
      }
      catch (Exception)
      {
        // Any write failure marks the link inactive and is still passed on to the caller.
        ComActive = false;
        throw;
      }
    }

    /// <summary>
    /// init the Com Port with the settings from ComSettings
    /// </summary>
    /// <returns></returns>
    private Boolean InitComPort()
    {
      string[] allNames = SerialPort.GetPortNames();
      if (allNames.Length == 0)
      {
        // can not find com port
        showError.Invoke("no available com port found!Set communication port");
        return false;
      }
      else if (allNames.Any(p => p == ComSetting.ComPort))
      {
        myComPort = new SerialPort();
        myComPort.PortName = ComSetting.ComPort;
        myComPort.BaudRate = ComSetting.Baudrate;
        myComPort.DataBits = ComSetting.Databits;
        myComPort.StopBits = ComSetting.Stopbits;
        myComPort.Parity = ComSetting.Parity;
        return true;
      }
      else
      {
        showError.Invoke(string.Format("specified Com-Port '{0}' is not available on this computer!", ComSetting.ComPort));
        return false;
      }
    }

    /// <summary>
    /// Sends a "Menu" Command via Com-Port to MonitorSM with CRC-Checksum
    /// </summary>
    public void SendMenuRequest()
    {
      byte[] commandBytes = Encoding.ASCII.GetBytes("menu");
      byte[] telegram = new byte[commandBytes.Length + 1];
      Array.Copy(commandBytes, telegram, commandBytes.Length);

      try
      {
        telegram[telegram.Length - 1] =
          Shared.Helper.CRC8.GetChecksum(telegram, ("menu".Length));
        myComPort.Write(telegram, 0, telegram.Length);
      }
      catch (Exception)
      {
        ComActive = false;
        throw;
      }
    }

    /// <summary>
    /// Handler in case arrived data is detected
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    private void DataReceivedHandler(object sender, SerialDataReceivedEventArgs e)
    {
      SerialPort com = (SerialPort)sender;
      // The collected text is shared with the timer thread that hands it over, so both take its
      // lock: text that arrives while a block is handed over waits and goes into the next one.
      lock (receivedTextString)
      {
        // Each chunk of data stops the pause timer, and it is restarted after the append, so the
        // text is handed over only after TimeOutReceivedText milliseconds with no new data (250
        // ms by default).
        receivedEndTimer.Interval = TimeOutReceivedText;
        receivedEndTimer.Enabled = false;
        try
        {
          receivedText = com.ReadExisting();
          // The clear-screen flag stays set for the whole collected block and is reset only
          // after that block has been handed to the caller.
          if (receivedText.Contains("\0"))
          {
            sendWithClearScreen = true;
          }

          receivedTextString.Append(receivedText.Replace("\0", ""));
        }
        catch (System.IO.IOException)
        {
          // The timer was already stopped above, so when a read fails the text collected so far
          // is not handed over until more data arrives.
          return;
        }

        receivedEndTimer.Interval = TimeOutReceivedText;
        receivedEndTimer.Enabled = true;
      }
    }

    private void ReceivedEnd_Elapsed(object sender, ElapsedEventArgs e)
    {
      // This runs on a timer thread, so the callback is invoked off the thread that opened the
      // port.
      lock (receivedTextString)
      {
        receivedString(receivedTextString.ToString(), sendWithClearScreen);
        receivedTextString.Clear();
        receivedEndTimer.Interval = TimeOutReceivedText;
        receivedEndTimer.Enabled = false;
        sendWithClearScreen = false;
      }
    }

    /// <summary>
    /// in case of timeout, no response is received, raises the timeout error
    /// </summary>
    private void TimeoutComTimer_Elapsed(Object source, ElapsedEventArgs e)
    {
      timeoutComTimer.Enabled = false;
      ComActive = false;
      showError.Invoke(string.Format("Serial Monitor: no Communication Com-Port '{0}' !", ComSetting.ComPort));
    }

  }
}
