// Example: one public call into each library (AvigilonActiveXv300, DevExpress.XtraScheduler, ImageViewerLib,
// LIVEACTIVEXLib, Interop.MediaAuthenticatorLib), one line of output each.
// AvigilonActiveXv300 needs a display (run under xvfb-run); the COM libraries stop where the COM object would be created.
using System;
using System.Data;
using System.Net;
using System.Reflection;
using System.Runtime.InteropServices;
using AvigilonActiveXv300;
using AvigilonDotNet;
using DevExpress.XtraScheduler;
using DevExpress.XtraScheduler.Native;

class Program
{
    static void Main()
    {
        Run("AvigilonActiveXv300", Avigilon);
        Run("DevExpress.XtraScheduler", Scheduler);
        Run("ImageViewerLib", ImageViewer);
        Run("LIVEACTIVEXLib", LiveActiveX);
        Run("Interop.MediaAuthenticatorLib", MediaAuthenticator);
    }

    static void Run(string library, Func<string> example)
    {
        string line;
        try { line = example(); }
        catch (Exception e) { line = "FAILED: " + e; }
        Console.WriteLine(library + ": " + line);
    }

    // AvigilonActiveXv300: an NVR with two cameras on 127.0.0.1:38880; the control logs in, lists them and shows one, then the other.
    static string Avigilon()
    {
        Nvr nvr = new Nvr(new IPEndPoint(IPAddress.Loopback, 38880), "admin", "secret");
        nvr.AddCamera(1, "Front door");
        nvr.AddCamera(2, "Car park");
        nvr.Start();
        StreamWindows control = new StreamWindows();
        control.m_ipaddress = "127.0.0.1";
        control.m_userName = "admin";
        control.m_password = "secret";
        control.m_nvrwait = 0;
        control.CreateControl();
        DataTable cameras = control.LoginAndLoadCamera();
        string list = "";
        foreach (DataRow row in cameras.Rows)
            list += (list == "" ? "" : ", ") + row["CameraLogicalID"] + " " + row["CameraDisplayName"];
        control.m_CameraID = "1";
        control.GetCameraLiveStream();
        control.m_CameraID = "2";
        control.GetCameraLiveStream();
        return "logged in to 127.0.0.1:38880 as admin, " + cameras.Rows.Count + " cameras: " + list
            + "; live: " + control.Controls[0].Text + " (" + control.Controls.Count + " panel)";
    }

    // DevExpress.XtraScheduler: a UTC+1 zone with daylight time from the last Sunday of March to the last Sunday of October,
    // and a monthly recurrence on the second Tuesday.
    static string Scheduler()
    {
        SchedulerTimeZone zone = new SchedulerTimeZone();
        zone.UtcOffset = TimeSpan.FromHours(1);
        zone.DaylightBias = TimeSpan.FromHours(-1);
        zone.DaylightDate = new DateTime(1, 3, (int)WeekOfMonth.Fifth, 2, 0, 0);
        zone.StandardDate = new DateTime(1, 10, (int)WeekOfMonth.Fifth, 3, 0, 0);
        RecurrenceInfo info = new RecurrenceInfo();
        info.Type = RecurrenceType.Monthly;
        info.Start = new DateTime(2024, 5, 20, 9, 0, 0);
        info.WeekOfMonth = WeekOfMonth.Second;
        info.DayOfWeek = DayOfWeek.Tuesday;
        DateTime next = new EveryWeekOfMonthCalculator(info).CalcOccurrenceDate(0);
        return string.Format("UTC+01:00 zone offset {0} on 2024-01-15 and {1} on 2024-07-01; second Tuesday monthly from 2024-05-20: first on {2:yyyy-MM-dd HH:mm}",
            zone.GetUtcOffset(new DateTime(2024, 1, 15)), zone.GetUtcOffset(new DateTime(2024, 7, 1)), next);
    }

    // ImageViewerLib: the sink forwards a control event to its handler; the event provider needs the ImageViewer
    // control's COM connection points, which no object here has.
    static string ImageViewer()
    {
        string fired = "";
        ImageViewerLib._DImageViewerEvents_SinkHelper sink = CreateInternal<ImageViewerLib._DImageViewerEvents_SinkHelper>();
        sink.m_onClickDelegate = delegate { fired = "onClick"; };
        sink.onClick();
        return "sink forwarded " + fired + "; event provider: " + CreateProvider(typeof(ImageViewerLib._DImageViewerEvents_Event));
    }

    // LIVEACTIVEXLib: the sink forwards OnEvent(3, 7); creating the LiveActiveX control is a COM call.
    static string LiveActiveX()
    {
        string fired = "";
        LIVEACTIVEXLib._DLiveActiveXEvents_SinkHelper sink = CreateInternal<LIVEACTIVEXLib._DLiveActiveXEvents_SinkHelper>();
        sink.m_OnEventDelegate = (id, parameter) => fired = "OnEvent(" + id + ", " + parameter + ")";
        sink.OnEvent(3, 7);
        return "sink forwarded " + fired + "; " + CreateComObject(() => new LIVEACTIVEXLib.LiveActiveX());
    }

    // Interop.MediaAuthenticatorLib: the sink forwards a progress event; creating MediaFingerPrintCheck is a COM call.
    static string MediaAuthenticator()
    {
        string fired = "";
        Interop.MediaAuthenticatorLib._IMediaFingerPrintCheckEvents_SinkHelper sink = CreateInternal<Interop.MediaAuthenticatorLib._IMediaFingerPrintCheckEvents_SinkHelper>();
        sink.m_CheckFingerPrintEventDelegate = progress => fired = "CheckFingerPrintEvent(" + progress + ")";
        sink.CheckFingerPrintEvent(50);
        return "sink forwarded " + fired + "; " + CreateComObject(() => new Interop.MediaAuthenticatorLib.MediaFingerPrintCheck());
    }

    // The interop sinks are made by their event providers: their constructors are internal.
    static T CreateInternal<T>()
    {
        return (T)Activator.CreateInstance(typeof(T), true);
    }

    static string CreateProvider(Type eventInterface)
    {
        ComEventInterfaceAttribute comEventInterface = (ComEventInterfaceAttribute)eventInterface.GetCustomAttributes(typeof(ComEventInterfaceAttribute), false)[0];
        try
        {
            Activator.CreateInstance(comEventInterface.EventProvider, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic, null, new object[] { new object() }, null);
            return comEventInterface.EventProvider.Name + " created";
        }
        catch (TargetInvocationException e)
        {
            return comEventInterface.EventProvider.Name + " can't join a non-COM object (" + e.InnerException.GetType().Name + ")";
        }
    }

    static string CreateComObject(Func<object> create)
    {
        try
        {
            return create().GetType().Name + " created";
        }
        catch (Exception e)
        {
            return "the COM object can't be created on this platform (" + e.GetType().Name + ": " + e.Message.Split(' ')[0] + ")";
        }
    }
}
