/*
 * A WinForms user control exposed to COM through a fixed GUID and IObjectSafety. It uses the
 * AvigilonDotNet SDK to connect to one NVR, list its cameras and show live or recorded video from
 * one camera in an ImagePanel. The host sets the address, port, credentials, camera ID and
 * recorded time properties first, then calls a stream method. LoginAndLoadCamera fills the shared
 * acc and m_nvr fields that GetCameraLiveStream, GetCameraLiveStreamByLogicalID and
 * GetCameraRecordedStream need, while the numbered and Param variants connect on their own. Every
 * stream method replaces m_streamGroup, which VideoPause and VideoPlay then act on.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.Windows.Forms;
using System.Net;
using System.Runtime.InteropServices;
using AvigilonDotNet;
using System.Threading;
namespace AvigilonActiveXv300
{
    /// <summary>
    /// Fixed GUID under which COM identifies this control.
    /// </summary>
    [Guid("8AC35EF3-44B1-45C6-AEC4-CEC565BD84D3")]
    public class StreamWindows : UserControl, IObjectSafety
    {
        /// <summary>
        /// riid is formatted in braced form with "B" and matched against these strings by exact,
        /// case-sensitive string comparison.
        /// </summary>
        const string _IID_IDispatch = "{00020400-0000-0000-C000-000000000046}";
        const string _IID_IDispatchEx = "{a6ef9860-c720-11d0-9337-00a0c90dcaa9}";
        const string _IID_IPersistStorage = "{0000010A-0000-0000-C000-000000000046}";
        const string _IID_IPersistStream = "{00000109-0000-0000-C000-000000000046}";
        const string _IID_IPersistPropertyBag = "{37D84F60-42CB-11CE-8135-00AA004BB851}";

        /// <summary>
        /// Bit flags that are combined with OR; the supported mask is both bits, 0x3.
        /// </summary>
        const int INTERFACESAFE_FOR_UNTRUSTED_CALLER = 0x00000001;
        const int INTERFACESAFE_FOR_UNTRUSTED_DATA = 0x00000002;
        const int S_OK = 0;
        /// <summary>
        /// unchecked is needed because 0x80004005 is above int.MaxValue, so the cast wraps to the
        /// negative HRESULT value.
        /// </summary>
        const int E_FAIL = unchecked((int)0x80004005);
        const int E_NOINTERFACE = unchecked((int)0x80004002);
        /// <summary>
        /// Seconds that the connect methods spin after login before reading devices; the host can
        /// change it through m_nvrwait.
        /// </summary>
        int k_nvrConnectWait = 15;
        int k_cameraInfoWait = 15;
        /// <summary>
        /// Built in the Load handler, so the control must have loaded before any connect method
        /// passes it to CreateInstance.
        /// </summary>
        private SdkInitParams initParams;
        AvigilonSdk sdk;
        IAvigilonControlCenter acc;        
        /// <summary>
        /// Shared by all stream methods; set by LoginAndLoadCamera or by a variant that connects
        /// itself.
        /// </summary>
        INvr m_nvr;
        /// <summary>
        /// Holds the most recent stream group; VideoPause and VideoPlay dereference it, so a stream
        /// method must run first.
        /// </summary>
        IStreamGroup m_streamGroup = null;
        IStreamWindow m_streamWindow = null;
        /// <summary>
        /// The one panel tracked for replacement by NewImagePanel.
        /// </summary>
        ImagePanel m_imagePanel = null;
        private System.ComponentModel.IContainer components = null;
        /// <summary>
        /// Always reports both flags as supported. Dispatch IIDs enable only the caller flag, and
        /// persistence IIDs enable only the data flag, each gated by its field. Unknown IIDs return
        /// E_NOINTERFACE and leave pdwEnabledOptions unchanged.
        /// </summary>
        public int GetInterfaceSafetyOptions(ref Guid riid, ref int pdwSupportedOptions, ref int pdwEnabledOptions)
        {
            int retval = E_FAIL;

            string guidString = riid.ToString("B");
            pdwSupportedOptions = INTERFACESAFE_FOR_UNTRUSTED_CALLER | INTERFACESAFE_FOR_UNTRUSTED_DATA;
            switch (guidString)
            {
                case _IID_IDispatch:
                case _IID_IDispatchEx:
                    retval = S_OK;
                    pdwEnabledOptions = 0;
                    if (_fSafeForScripting == true)
                        pdwEnabledOptions = INTERFACESAFE_FOR_UNTRUSTED_CALLER;
                    break;
                case _IID_IPersistStorage:
                case _IID_IPersistStream:
                case _IID_IPersistPropertyBag:
                    retval = S_OK;
                    pdwEnabledOptions = 0;
                    if (_fSafeForInitializing == true)
                        pdwEnabledOptions = INTERFACESAFE_FOR_UNTRUSTED_DATA;
                    break;
                default:
                    retval = E_NOINTERFACE;
                    break;
            }

            return retval;
        }

        /// <summary>
        /// The options chosen by the mask must equal exactly one flag. For a dispatch IID, mask 1
        /// and options 1 give 1 and S_OK, while mask 3 and options 3 give 3 and stay E_FAIL. A
        /// recognised IID that fails this test returns the starting E_FAIL.
        /// </summary>
        public int SetInterfaceSafetyOptions(ref Guid riid, int dwOptionSetMask, int dwEnabledOptions)
        {
            int retval = E_FAIL;

            string guidString = riid.ToString("B");
            switch (guidString)
            {
                case _IID_IDispatch:
                case _IID_IDispatchEx:
                    if (((dwEnabledOptions & dwOptionSetMask) == INTERFACESAFE_FOR_UNTRUSTED_CALLER) && _fSafeForScripting == true)
                        retval = S_OK;
                    break;
                case _IID_IPersistStorage:
                case _IID_IPersistStream:
                case _IID_IPersistPropertyBag:
                    if (((dwEnabledOptions & dwOptionSetMask) == INTERFACESAFE_FOR_UNTRUSTED_DATA) && _fSafeForInitializing == true)
                        retval = S_OK;
                    break;
                default:
                    retval = E_NOINTERFACE;
                    break;
            }

            return retval;
        }


        /// <summary>
        /// Both start true, and nothing in this class writes them, so the Get and Set checks above
        /// pass while these stay true.
        /// </summary>
        private bool _fSafeForScripting = true;
        private bool _fSafeForInitializing = true;

        /// <summary>
        /// Default port that every connect method pairs with the parsed address to build the NVR
        /// endpoint.
        /// </summary>
        private int _m_portno = 38880;
        public int m_portno
        {
            get { return _m_portno; }
            set { _m_portno = value; }
        }
        public StreamWindows()
        {            
            InitializeComponent();
        }

        /// <summary>
        /// Runs on the control's Load event and prepares the parameters used by each later
        /// CreateInstance call. Discovery is turned off, so the NVR is added explicitly by address.
        /// </summary>
        private void StreamWindows_Load(object sender, EventArgs e)
        {
            initParams = new SdkInitParams(5, 0);
            initParams.AutoDiscoverNvrs = false;
        }

        private string _m_userName;
        public string m_userName
        {
            get { return _m_userName; }
            set { _m_userName = value; }
        }

        private string _m_password;
        public string m_password
        {
            get { return _m_password; }
            set { _m_password = value; }
        }

        private string _m_ipaddress;
        public string m_ipaddress
        {
            get { return _m_ipaddress; }
            set { _m_ipaddress = value; }
        }

        /// <summary>
        /// Reads and writes k_nvrConnectWait directly, in seconds.
        /// </summary>
        public int m_nvrwait
        {
            get { return k_nvrConnectWait; }
            set { k_nvrConnectWait = value; }
        }

        private string _m_CameraID;
        public string m_CameraID
        {
            get { return _m_CameraID; }
            set { _m_CameraID = value; }
        }

        /// <summary>
        /// Playback position that GetCameraRecordedStream and GetCameraRecordedStream2 pass to
        /// SetCurrentPosition.
        /// </summary>
        private DateTime _RecordedDateTime;
        public DateTime RecordedDateTime
        {
            get { return _RecordedDateTime; }
            set { _RecordedDateTime = value; }
        }
        private string _s1;
        public string s1
        {
            get { return _s1; }
            set { _s1 = value; }
        }

        IDataStore m_dataStore;

        /// <summary>
        /// Creates a new SDK instance, adds the NVR at m_ipaddress:m_portno and logs in. It then
        /// waits and returns one row per camera entity. Add and login failures only show a message
        /// box, and execution carries on. If the address does not parse, addr stays null and the
        /// IPEndPoint constructor throws. The method blocks the calling thread for about 5 s plus
        /// k_nvrConnectWait seconds.
        /// </summary>
        public System.Data.DataTable LoginAndLoadCamera()
        {
            IPAddress addr = null;
            int port = _m_portno;
            m_nvr = null;
            LoginResult ret = 0;
            AvgError rc = 0;
            sdk = new AvigilonSdk();
            acc = sdk.CreateInstance(initParams);
            IPAddress.TryParse(_m_ipaddress, out addr);
            rc = acc.AddNvr(new IPEndPoint(addr, port));
            if (ErrorHelper.IsError(rc))
            {
                MessageBox.Show("ERROR 1");
            }
            // Fixed 5-second pause between adding the NVR and fetching it by address.
            System.Threading.Thread.Sleep(5000);
            m_nvr = acc.GetNvr(addr);
            ret = m_nvr.Login(_m_userName, _m_password);
            if (ret != 0)
            {
                MessageBox.Show("ERROR 2");
            }
            // With the default 15, the loop below reads m_nvr.Devices repeatedly for about 15 s.
            // Setting m_nvrwait to 0 or less skips it.
            DateTime localTimeout = DateTime.Now + new TimeSpan(0, 0, k_nvrConnectWait);
            while (DateTime.Now < localTimeout)
            {
                var devices = m_nvr.Devices;
            }


            // The table is named "Entity" and has an int ID column and a string name column. Only
            // entities of camera type become rows, so an NVR with no cameras yields an empty
            // table.
            DataTable table = new DataTable("Entity");
            table.Columns.Add("CameraLogicalID", typeof(System.Int32));
            table.Columns.Add("CameraDisplayName", typeof(System.String));
            foreach (IDevice device in m_nvr.Devices)
            {
                foreach (IEntity entity in device.Entities)
                {
                    if (entity.Type == EntityType.Type_Camera)
                    {
                        DataRow row = table.NewRow();
                        row["CameraLogicalID"] = entity.LogicalId;
                        row["CameraDisplayName"] = entity.DisplayName;
                        table.Rows.Add(row);
                    }                       
                }
            }
            return table;
        }

        /// <summary>
        /// Removes the previous panel from Controls and detaches its stream window before disposing
        /// it, so only one tracked panel exists. The new panel is not added to Controls here, so
        /// callers add it.
        /// </summary>
        ImagePanel NewImagePanel()
        {
            if (m_imagePanel != null)
            {
                Controls.Remove(m_imagePanel);
                m_imagePanel.StreamWindow = null;
                m_imagePanel.Dispose();
            }
            m_imagePanel = new ImagePanel();
            return m_imagePanel;
        }

        /// <summary>
        /// Requires LoginAndLoadCamera first, for m_nvr and acc. uint.Parse throws on a null,
        /// non-numeric or negative m_CameraID. The cast throws if the entity is not a camera.
        /// </summary>
        public void GetCameraLiveStream()
        {
            IEntityCamera camera = null;
            uint cid = 0;
            cid = uint.Parse(_m_CameraID);
            camera = (IEntityCamera)m_nvr.GetEntityByLogicalId(cid);
            m_streamGroup = acc.CreateStreamGroup(PlaybackMode.PlaybackMode_Live);
            ImagePanel imagePanel1 = NewImagePanel();
            // The window is created into the new group before the panel is attached. Enable is set
            // only after the panel is sized and shown.
            acc.CreateStreamWindow(camera, m_streamGroup, out m_streamWindow);
            Controls.Add(imagePanel1);
            imagePanel1.StreamWindow = m_streamWindow;
            // Places the panel at (2,2) with size 714x296 inside the control's 782x387 area.
            imagePanel1.Location = new System.Drawing.Point(2, 2);
            imagePanel1.Width = 714;
            imagePanel1.Height = 296;
            imagePanel1.Visible = true;
            m_streamWindow.Enable = true;
        }
        /// <summary>
        /// Does the same as GetCameraLiveStream, but takes the ID as an int, converted through text
        /// to uint, so a negative ID throws OverflowException. The panel sits at (20,20).
        /// </summary>
        public void GetCameraLiveStreamByLogicalID(int CameraID)
        {
            IEntityCamera camera = null;
            uint cid = 0;
            cid = uint.Parse(CameraID.ToString());
            camera = (IEntityCamera)m_nvr.GetEntityByLogicalId(cid);
            m_streamGroup = acc.CreateStreamGroup(PlaybackMode.PlaybackMode_Live);
            ImagePanel imagePanel1 = NewImagePanel();
            acc.CreateStreamWindow(camera, m_streamGroup, out m_streamWindow);
            Controls.Add(imagePanel1);
            imagePanel1.StreamWindow = m_streamWindow;
            imagePanel1.Location = new System.Drawing.Point(20, 20);
            imagePanel1.Width = 714;
            imagePanel1.Height = 296;
            imagePanel1.Visible = true;
            m_streamWindow.Enable = true;
        }
        
        /// <summary>
        /// Does the same as GetCameraLiveStream, but uses a recorded-mode group.
        /// </summary>
        public void GetCameraRecordedStream()
        {
            IEntityCamera camera = null;
            uint cid = 0;
            cid = uint.Parse(_m_CameraID);
            camera = (IEntityCamera)m_nvr.GetEntityByLogicalId(cid);
            m_streamGroup = acc.CreateStreamGroup(PlaybackMode.PlaybackMode_Recorded);
            ImagePanel imagePanel1 = NewImagePanel();
            acc.CreateStreamWindow(camera, m_streamGroup, out m_streamWindow);
            // Seeks the group to RecordedDateTime after the window joins it and before the window
            // is enabled.
            m_streamGroup.SetCurrentPosition(_RecordedDateTime);
            Controls.Add(imagePanel1);
            imagePanel1.StreamWindow = m_streamWindow;
            imagePanel1.Location = new System.Drawing.Point(20, 20);
            imagePanel1.Width = 714;
            imagePanel1.Height = 296;
            imagePanel1.Visible = true;
            m_streamWindow.Enable = true;
        }

        /// <summary>
        /// Connects exactly as LoginAndLoadCamera does, replacing sdk, acc and m_nvr, then opens a
        /// live stream for m_CameraID without building a camera table.
        /// </summary>
        public void GetCameraLiveStream2()
        {
            IPAddress addr = null;
            int port = _m_portno;
            m_nvr = null;
            LoginResult ret = 0;
            AvgError rc = 0;
            sdk = new AvigilonSdk();
            acc = sdk.CreateInstance(initParams);
            IPAddress.TryParse(_m_ipaddress, out addr);
            rc = acc.AddNvr(new IPEndPoint(addr, port));
            if (ErrorHelper.IsError(rc))
            {
                MessageBox.Show("ERROR 1");
            }
            System.Threading.Thread.Sleep(5000);
            m_nvr = acc.GetNvr(addr);
            ret = m_nvr.Login(_m_userName, _m_password);
            if (ret != 0)
            {
                MessageBox.Show("ERROR 2");
            }
            DateTime localTimeout = DateTime.Now + new TimeSpan(0, 0, k_nvrConnectWait);
            while (DateTime.Now < localTimeout)
            {
                var devices = m_nvr.Devices;
            }
            IEntityCamera camera = null;
            uint cid = 0;
            cid = uint.Parse(_m_CameraID);
            camera = (IEntityCamera)m_nvr.GetEntityByLogicalId(cid);
            m_streamGroup = acc.CreateStreamGroup(PlaybackMode.PlaybackMode_Live);

            ImagePanel imagePanel1 = NewImagePanel();
            m_streamWindow = null;
            imagePanel1.StreamWindow = null;
            acc.CreateStreamWindow(camera, m_streamGroup, out m_streamWindow);
            // Removing and then adding leaves the panel in Controls exactly once.
            Controls.Remove(imagePanel1);
            Controls.Add(imagePanel1);
            // Gives the panel the control name "ww1".
            imagePanel1.Name = "ww1";
            imagePanel1.StreamWindow = m_streamWindow;
            imagePanel1.Location = new System.Drawing.Point(20, 20);
            imagePanel1.Width = 714;
            imagePanel1.Height = 296;
            imagePanel1.Visible = true;
            m_streamWindow.Enable = true;

        }

        /// <summary>
        /// Performs the full connect sequence of GetCameraLiveStream2, then opens recorded playback
        /// positioned at RecordedDateTime.
        /// </summary>
        public void GetCameraRecordedStream2()
        {
            IPAddress addr = null;
            int port = _m_portno;
            m_nvr = null;
            LoginResult ret = 0;
            AvgError rc = 0;
            sdk = new AvigilonSdk();
            acc = sdk.CreateInstance(initParams);
            IPAddress.TryParse(_m_ipaddress, out addr);
            rc = acc.AddNvr(new IPEndPoint(addr, port));
            if (ErrorHelper.IsError(rc))
            {
                MessageBox.Show("ERROR 1");
            }
            System.Threading.Thread.Sleep(5000);
            m_nvr = acc.GetNvr(addr);
            ret = m_nvr.Login(_m_userName, _m_password);
            if (ret != 0)
            {
                MessageBox.Show("ERROR 2");
            }
            DateTime localTimeout = DateTime.Now + new TimeSpan(0, 0, k_nvrConnectWait);
            while (DateTime.Now < localTimeout)
            {
                var devices = m_nvr.Devices;
            }
            IEntityCamera camera = null;
            uint cid = 0;
            cid = uint.Parse(_m_CameraID);
            camera = (IEntityCamera)m_nvr.GetEntityByLogicalId(cid);
            m_streamGroup = acc.CreateStreamGroup(PlaybackMode.PlaybackMode_Recorded);
            ImagePanel imagePanel1 = NewImagePanel();
            acc.CreateStreamWindow(camera, m_streamGroup, out m_streamWindow);
            m_streamGroup.SetCurrentPosition(_RecordedDateTime);
            Controls.Add(imagePanel1);
            imagePanel1.StreamWindow = m_streamWindow;
            imagePanel1.Location = new System.Drawing.Point(20, 20);
            imagePanel1.Width = 714;
            imagePanel1.Height = 296;
            imagePanel1.Visible = true;
            m_streamWindow.Enable = true;

        }
        /// <summary>
        /// Performs the full connect sequence, then opens recorded playback. StartTime is passed as
        /// both the first and the third argument of SetCurrentPositionWithBounds, and EndTime as
        /// the second.
        /// </summary>
        public void GetCameraRecordedStreamParam(DateTime StartTime, DateTime EndTime)
        {
            IPAddress addr = null;
            int port = _m_portno;
            m_nvr = null;
            LoginResult ret = 0;
            AvgError rc = 0;
            sdk = new AvigilonSdk();
            acc = sdk.CreateInstance(initParams);
            IPAddress.TryParse(_m_ipaddress, out addr);
            rc = acc.AddNvr(new IPEndPoint(addr, port));
            if (ErrorHelper.IsError(rc))
            {
                MessageBox.Show("ERROR 1");
            }
            System.Threading.Thread.Sleep(5000);
            m_nvr = acc.GetNvr(addr);
            ret = m_nvr.Login(_m_userName, _m_password);
            if (ret != 0)
            {
                MessageBox.Show("ERROR 2");
            }
            DateTime localTimeout = DateTime.Now + new TimeSpan(0, 0, k_nvrConnectWait);
            while (DateTime.Now < localTimeout)
            {
                var devices = m_nvr.Devices;
            }
            IEntityCamera camera = null;
            uint cid = 0;
            cid = uint.Parse(_m_CameraID);
            camera = (IEntityCamera)m_nvr.GetEntityByLogicalId(cid);
            m_streamGroup = acc.CreateStreamGroup(PlaybackMode.PlaybackMode_Recorded);
            ImagePanel imagePanel1 = NewImagePanel();
            acc.CreateStreamWindow(camera, m_streamGroup, out m_streamWindow);
            m_streamGroup.SetCurrentPositionWithBounds(StartTime, EndTime, StartTime);
            Controls.Add(imagePanel1);
            imagePanel1.StreamWindow = m_streamWindow;
            imagePanel1.Location = new System.Drawing.Point(20, 20);
            imagePanel1.Width = 714;
            imagePanel1.Height = 296;
            imagePanel1.Visible = true;
            m_streamWindow.Enable = true;
            
        }

        /// <summary>
        /// Pauses every window in the latest stream group.
        /// </summary>
        public void VideoPause()
        {
            m_streamGroup.Pause();
        }
        /// <summary>
        /// Resumes every window in the latest stream group.
        /// </summary>
        public void VideoPlay()
        {
            m_streamGroup.Play();
        }

        /// <summary>
        /// Connects and opens a live stream like GetCameraLiveStream2. The panel comes from new
        /// ImagePanel rather than NewImagePanel, so m_imagePanel is not updated and earlier panels
        /// stay in Controls. This panel is placed at (20,420).
        /// </summary>
        public void GetCameraLiveStream3()
        {
            IPAddress addr = null;
            int port = _m_portno;
            m_nvr = null;
            LoginResult ret = 0;
            AvgError rc = 0;
            sdk = new AvigilonSdk();
            acc = sdk.CreateInstance(initParams);
            IPAddress.TryParse(_m_ipaddress, out addr);
            rc = acc.AddNvr(new IPEndPoint(addr, port));
            if (ErrorHelper.IsError(rc))
            {
                MessageBox.Show("ERROR 1");
            }
            System.Threading.Thread.Sleep(5000);
            m_nvr = acc.GetNvr(addr);
            ret = m_nvr.Login(_m_userName, _m_password);
            if (ret != 0)
            {
                MessageBox.Show("ERROR 2");
            }
            DateTime localTimeout = DateTime.Now + new TimeSpan(0, 0, k_nvrConnectWait);
            while (DateTime.Now < localTimeout)
            {
                var devices = m_nvr.Devices;
            }
            IEntityCamera camera = null;
            uint cid = 0;
            cid = uint.Parse(_m_CameraID);
            camera = (IEntityCamera)m_nvr.GetEntityByLogicalId(cid);
            m_streamGroup = acc.CreateStreamGroup(PlaybackMode.PlaybackMode_Live);

            ImagePanel imagePanel1 = new ImagePanel();
            m_streamWindow = null;
            imagePanel1.StreamWindow = null;
            acc.CreateStreamWindow(camera, m_streamGroup, out m_streamWindow);
            Controls.Add(imagePanel1);
            imagePanel1.Name = "ww1";
            imagePanel1.StreamWindow = m_streamWindow;
            imagePanel1.Location = new System.Drawing.Point(20, 420);
            imagePanel1.Width = 714;
            imagePanel1.Height = 296;
            imagePanel1.Visible = true;
            m_streamWindow.Enable = true;

        }
        public void CloseCamera()
        {
        }

        /// <summary>
        /// Disposes the components container only when called with disposing true, then lets the
        /// base class release the control.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Sets font scaling and the 782x387 size, and hooks StreamWindows_Load, inside a suspended
        /// layout pass.
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "StreamWindows";
            this.Size = new System.Drawing.Size(782, 387);
            this.Load += new System.EventHandler(this.StreamWindows_Load);
            this.ResumeLayout(false);
        }
    }
}
