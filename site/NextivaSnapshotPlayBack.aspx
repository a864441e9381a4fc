<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.NextivaSnapshotPlayBack" %>
