<%@ Control Language="C#" AutoEventWireup="false" Inherits="header, 013_part" %>
