namespace AxTalsaZa {
    
    
    /// <summary>
    /// _DLeadEvents_AnnDestroyEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_AnnDestroyEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnDestroyEvent e);
    
    /// <summary>
    /// _DLeadEvents_AnnDrawnEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_AnnDrawnEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnDrawnEvent e);
    
    /// <summary>
    /// _DLeadEvents_AnnEnumerateEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_AnnEnumerateEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnEnumerateEvent e);
    
    /// <summary>
    /// _DLeadEvents_AnnHyperlinkEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_AnnHyperlinkEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnHyperlinkEvent e);
    
    /// <summary>
    /// _DLeadEvents_AnnHyperlinkMenuEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_AnnHyperlinkMenuEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnHyperlinkMenuEvent e);
    
    /// <summary>
    /// _DLeadEvents_AnnLockedEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_AnnLockedEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnLockedEvent e);
    
    /// <summary>
    /// _DLeadEvents_AnnSelectEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_AnnSelectEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnSelectEvent e);
    
    /// <summary>
    /// _DLeadEvents_AnnUnlockedEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_AnnUnlockedEventHandler(object sender, AxTalsaZa._DLeadEvents_AnnUnlockedEvent e);
    
    /// <summary>
    /// _DLeadEvents_KeyDownEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_KeyDownEventHandler(object sender, AxTalsaZa._DLeadEvents_KeyDownEvent e);
    
    /// <summary>
    /// _DLeadEvents_KeyPressEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_KeyPressEventHandler(object sender, AxTalsaZa._DLeadEvents_KeyPressEvent e);
    
    /// <summary>
    /// _DLeadEvents_KeyUpEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_KeyUpEventHandler(object sender, AxTalsaZa._DLeadEvents_KeyUpEvent e);
    
    /// <summary>
    /// _DLeadEvents_MouseDownEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_MouseDownEventHandler(object sender, AxTalsaZa._DLeadEvents_MouseDownEvent e);
    
    /// <summary>
    /// _DLeadEvents_MouseMoveEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_MouseMoveEventHandler(object sender, AxTalsaZa._DLeadEvents_MouseMoveEvent e);
    
    /// <summary>
    /// _DLeadEvents_MouseUpEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_MouseUpEventHandler(object sender, AxTalsaZa._DLeadEvents_MouseUpEvent e);
    
    /// <summary>
    /// _DLeadEvents_OLEDropFileEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_OLEDropFileEventHandler(object sender, AxTalsaZa._DLeadEvents_OLEDropFileEvent e);
    
    /// <summary>
    /// _DLeadEvents_PaintNotificationEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_PaintNotificationEventHandler(object sender, AxTalsaZa._DLeadEvents_PaintNotificationEvent e);
    
    /// <summary>
    /// _DLeadEvents_PanWinEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_PanWinEventHandler(object sender, AxTalsaZa._DLeadEvents_PanWinEvent e);
    
    /// <summary>
    /// _DLeadEvents_ProgressStatusEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_ProgressStatusEventHandler(object sender, AxTalsaZa._DLeadEvents_ProgressStatusEvent e);
    
    /// <summary>
    /// _DLeadEvents_ReadyStateChangeEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_ReadyStateChangeEventHandler(object sender, AxTalsaZa._DLeadEvents_ReadyStateChangeEvent e);
    
    /// <summary>
    /// _DLeadEvents_ZoomInDoneEventHandler delegate
    /// </summary>
    public delegate void _DLeadEvents_ZoomInDoneEventHandler(object sender, AxTalsaZa._DLeadEvents_ZoomInDoneEvent e);
}
