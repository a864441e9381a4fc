// Stand-in for the Avigilon Control Center .NET SDK (AvigilonDotNet.dll), the members StreamWindows (AvigilonActiveXv300) calls.
// No video server can be had here: an Nvr is a plain in-process NVR put "on the network" with Start();
// it keeps a list of cameras, checks its user name and password, and hands out stream groups and windows.
using System;
using System.Collections.Generic;
using System.Net;
using System.Windows.Forms;

namespace AvigilonDotNet
{
    public enum AvgError { Success = 0, NvrNotFound = 1, CameraNotFound = 2 }
    public enum LoginResult { Successful = 0, BadCredentials = 1 }
    public enum EntityType { Type_Camera }
    public enum PlaybackMode { PlaybackMode_Live, PlaybackMode_Recorded }

    public static class ErrorHelper
    {
        public static bool IsError(AvgError rc) { return rc != AvgError.Success; }
    }

    public class SdkInitParams
    {
        public SdkInitParams(int majorVersion, int minorVersion) { MajorVersion = majorVersion; MinorVersion = minorVersion; }
        public int MajorVersion { get; private set; }
        public int MinorVersion { get; private set; }
        public bool AutoDiscoverNvrs { get; set; }
    }

    public class AvigilonSdk
    {
        /// <summary>
        /// CreateInstance ignores initParams, so the version numbers and AutoDiscoverNvrs have no
        /// effect here, and an NVR is reached only through AddNvr. The Avigilon SDK instead uses
        /// AutoDiscoverNvrs to pick up NVRs found on the network.
        /// </summary>
        public IAvigilonControlCenter CreateInstance(SdkInitParams initParams) { return new ControlCenter(); }
    }

    public interface IAvigilonControlCenter
    {
        AvgError AddNvr(IPEndPoint endPoint);
        INvr GetNvr(IPAddress address);
        IStreamGroup CreateStreamGroup(PlaybackMode mode);
        AvgError CreateStreamWindow(IEntityCamera camera, IStreamGroup group, out IStreamWindow window);
    }

    public interface INvr
    {
        LoginResult Login(string userName, string password);
        IList<IDevice> Devices { get; }
        IEntity GetEntityByLogicalId(uint logicalId);
    }

    public interface IDevice { IList<IEntity> Entities { get; } }
    public interface IEntity { EntityType Type { get; } uint LogicalId { get; } string DisplayName { get; } }
    public interface IEntityCamera : IEntity { }
    public interface IDataStore { }

    public interface IStreamGroup
    {
        PlaybackMode Mode { get; }
        bool Playing { get; }
        DateTime CurrentPosition { get; }
        void SetCurrentPosition(DateTime position);
        void SetCurrentPositionWithBounds(DateTime start, DateTime end, DateTime position);
        void Play();
        void Pause();
    }

    public interface IStreamWindow
    {
        IEntityCamera Camera { get; }
        IStreamGroup Group { get; }
        bool Enable { get; set; }
    }

    /// <summary>An NVR: started, it answers at its end point; after a login its devices (one camera each) are listed.</summary>
    public class Nvr : INvr
    {
        static readonly List<Nvr> online = new List<Nvr>();
        readonly string userName, password;
        readonly List<IDevice> devices = new List<IDevice>();
        bool loggedIn;

        public Nvr(IPEndPoint endPoint, string userName, string password)
        {
            EndPoint = endPoint; this.userName = userName; this.password = password;
        }
        public IPEndPoint EndPoint { get; private set; }
        public void AddCamera(uint logicalId, string displayName) { devices.Add(new Device(new Camera(logicalId, displayName))); }
        public void Start() { lock (online) online.Add(this); }
        internal static Nvr Find(IPEndPoint endPoint) { lock (online) return online.Find(n => n.EndPoint.Equals(endPoint)); }

        public LoginResult Login(string userName, string password)
        {
            loggedIn = userName == this.userName && password == this.password;
            return loggedIn ? LoginResult.Successful : LoginResult.BadCredentials;
        }
        public IList<IDevice> Devices { get { return loggedIn ? devices.AsReadOnly() : (IList<IDevice>)new IDevice[0]; } }
        public IEntity GetEntityByLogicalId(uint logicalId)
        {
            foreach (IDevice d in Devices)
                foreach (IEntity e in d.Entities)
                    if (e.LogicalId == logicalId) return e;
            return null;
        }
    }

    class Device : IDevice
    {
        public Device(IEntity entity) { Entities = new[] { entity }; }
        public IList<IEntity> Entities { get; private set; }
    }

    class Camera : IEntityCamera
    {
        public Camera(uint logicalId, string displayName) { LogicalId = logicalId; DisplayName = displayName; }
        public EntityType Type { get { return EntityType.Type_Camera; } }
        public uint LogicalId { get; private set; }
        public string DisplayName { get; private set; }
    }

    class ControlCenter : IAvigilonControlCenter
    {
        readonly List<Nvr> nvrs = new List<Nvr>();
        public AvgError AddNvr(IPEndPoint endPoint)
        {
            Nvr nvr = Nvr.Find(endPoint);
            if (nvr == null) return AvgError.NvrNotFound;
            nvrs.Add(nvr);
            return AvgError.Success;
        }
        /// <summary>
        /// GetNvr finds an NVR straight after AddNvr has succeeded. With the Avigilon SDK, the
        /// connection AddNvr starts completes in the background, so GetNvr can give null for a
        /// while and callers poll it.
        /// </summary>
        public INvr GetNvr(IPAddress address) { return nvrs.Find(n => n.EndPoint.Address.Equals(address)); }
        public IStreamGroup CreateStreamGroup(PlaybackMode mode) { return new StreamGroup(mode); }
        public AvgError CreateStreamWindow(IEntityCamera camera, IStreamGroup group, out IStreamWindow window)
        {
            window = camera == null ? null : new StreamWindow(camera, group);
            return window == null ? AvgError.CameraNotFound : AvgError.Success;
        }
    }

    class StreamGroup : IStreamGroup
    {
        DateTime start = DateTime.MinValue, end = DateTime.MaxValue;
        public StreamGroup(PlaybackMode mode) { Mode = mode; Playing = true; CurrentPosition = DateTime.Now; }
        public PlaybackMode Mode { get; private set; }
        public bool Playing { get; private set; }
        public DateTime CurrentPosition { get; private set; }
        public void SetCurrentPosition(DateTime position) { SetCurrentPositionWithBounds(start, end, position); }
        public void SetCurrentPositionWithBounds(DateTime start, DateTime end, DateTime position)
        {
            this.start = start; this.end = end;
            CurrentPosition = position < start ? start : position > end ? end : position;
        }
        public void Play() { Playing = true; }
        public void Pause() { Playing = false; }
    }

    class StreamWindow : IStreamWindow
    {
        public StreamWindow(IEntityCamera camera, IStreamGroup group) { Camera = camera; Group = group; }
        public IEntityCamera Camera { get; private set; }
        public IStreamGroup Group { get; private set; }
        public bool Enable { get; set; }
    }

    /// <summary>The panel a stream window is shown in; there is no video here, so it carries the camera's name as its text.</summary>
    public class ImagePanel : Control
    {
        IStreamWindow streamWindow;
        public IStreamWindow StreamWindow
        {
            get { return streamWindow; }
            set { streamWindow = value; Text = value == null ? "" : value.Camera.DisplayName; }
        }
    }
}
