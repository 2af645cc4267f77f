CREATE TABLE autotyper (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    comments TEXT,
    text_to_type TEXT,
    timer_int INTEGER,
    hot_control YESNO,
    hot_shift YESNO,
    hot_alt YESNO,
    short_cut TEXT,
    typer_talker TEXT,
    rtypeasitis YESNO,
    rcapital YESNO,
    rtypeproper YESNO,
    rtypelower YESNO
);
