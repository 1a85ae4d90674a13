/*
 * A stand-in for the fiscal printer (ECF) and its driver library CONVECF.DLL, for running the two
 * programs here (001_ConnectC and 002_Project1). It is not the maker's library and speaks to no
 * device: it keeps a plain model of the printer's documents, counters, totals and tables, and
 * answers every call from the commands it was given before.
 *
 * - Every export returns int: 1 done; -1 not allowed in the present document state (ST1 bits);
 *   -2 invalid parameter (ST2 bits 1 and 4); -3 tax rate not programmed (ST2 bit 2); -4 file not
 *   found or not written (ST2 bit 8). ACK is always 6: the stand-in printer never misses a command.
 * - A buffer that the caller sizes (Space(n), a StringBuilder of n spaces) is filled at exactly its
 *   width: numbers zero-padded, amounts in cents with no separator, dates ddmmyy, times hhmmss,
 *   lists comma-separated, text left-aligned and padded with spaces.
 * - Amounts arrive as "100,00" or as digits with no separator that count cents ("00000000010000").
 * - The memory persists in CONVECF.DAT in the working directory. Every printed line is appended to
 *   the tape, FITA.TXT, in the tape folder (the working directory unless ECF_Registry_PathMFD set
 *   one); the files that downloads and reports write go to that folder too.
 */
#include <ctype.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>

/* The stand-in printer's identity and fixed settings. */
#define SERIE       "SW0612000000042"
#define SERIE_MFD   "SW0612000000042MFD01"
#define FIRMWARE    "0106"
#define FIRMWARE_MFD "010600"
#define VERSAO_DLL  "1.0.0.0"
#define TIPO_ECF    "1"          /* 1: thermal printer with detail-tape memory (MFD) */
#define PORTA       "1"
#define VELOCIDADE  "115200"
#define MFD_BYTES   1048576LL    /* size of the detail-tape memory */
#define ESTADO_ARQ  "CONVECF.DAT"
#define FITA        "FITA.TXT"

#define NALIQ 16
#define NFORMA 20
#define NTOT 30
#define NITEM 300
#define NPAG 20
#define NRED 500
#define MAXTEXTO 618

typedef long long money;
enum { NENHUM, CF, NF, CCD, RG, OUTRO };   /* document types */

struct venda {                 /* a fiscal coupon (CF) or a non-fiscal receipt (NF) */
	int ccf, coo, n, cancelado;
	struct { int ind, canc; money valor; } item[NITEM];   /* ind: rate or totalizer */
	money ad, pago;            /* increment (+) or discount (-); sum paid */
	int npag;
	struct { int forma; money valor; } pag[NPAG];
	char desc[201];            /* description for the next item (AumentaDescricaoItem) */
};

struct reducao {
	int crz, coo_ini, coo_fim, mov, data, hora;
	money gt_ini, gt_fim, venda, canc, desc, acr, aliq[NALIQ];
};

static struct {
	int versao;                /* sizeof of this struct: a file of another size starts afresh */
	int ack, st1, st2, st3;    /* status of the last command */
	int coo, ccf, ccanc, gnf, nfcanc, grg, cdc, crz, cro;
	money gt, gt_dia, venda, canc, desc, acr, sangria, suprimento;
	int mov, coo_dia;          /* date (yyyymmdd) and first COO of the day's movement; 0: none */
	int ult_data, ult_hora, ult_doc, ult_doc_coo;   /* the last document */
	int naliq;
	struct { int valor, iss; money total; } aliq[NALIQ];
	int nforma;
	struct { char nome[17]; int vinc; money total, ultimo; } forma[NFORMA];
	struct { char nome[20]; int cont; money total; } tot[NTOT];
	struct { char nome[18]; int cont; } rel[NTOT];
	struct { char banco[4]; char leiaute[128]; } cheque[10];
	char operador[21], moeda_s[40], moeda_p[40], cidade[40], favorecido[40], pasta[256], ult_cheque[400];
	int trunca, verao, zauto, gaveta, tef, cheque_st, ult_nf;
	int doc, fase, rel_ind;    /* the open document; fase 0 items, 1 paying, 2 paid */
	struct venda cp, nf;
	int nred;
	struct reducao red[NRED];
} E;

static int porta_aberta;       /* the serial port belongs to the process that opened it */

/* ---- memory, status and tape ---- */

static void carrega(void)
{
	FILE *f = fopen(ESTADO_ARQ, "rb");
	memset(&E, 0, sizeof E);
	if (f) {
		if (fread(&E, sizeof E, 1, f) != 1 || E.versao != (int)sizeof E) memset(&E, 0, sizeof E);
		fclose(f);
	}
	if (!E.versao) {           /* a new printer: Dinheiro is the one payment form */
		E.versao = sizeof E;
		strcpy(E.forma[0].nome, "Dinheiro");
		E.nforma = 1;
		E.cro = 1;
		E.trunca = 1;
		E.cheque_st = 1;
	}
}

static void ini(void) { carrega(); E.ack = 6; E.st1 = E.st2 = E.st3 = 0; }

static int fim(int r)
{
	FILE *f = fopen(ESTADO_ARQ, "wb");
	if (f) { fwrite(&E, sizeof E, 1, f); fclose(f); }
	return r;
}

static int falha(int r, int st1, int st2) { E.st1 |= st1; E.st2 |= st2; return r; }
static int erro(int r, int st1, int st2) { return fim(falha(r, st1, st2)); }

#define PARAM return erro(-2, 0, 1)
#define FASE return erro(-1, 4, 0)
#define LIVRE if (E.doc) return erro(-1, 2, 0)
#define EXIGE(t) if (E.doc != (t)) return erro(-1, E.doc ? 2 : 1, 0)

static const char *caminho(const char *nome)   /* a file in the tape folder */
{
	static char p[600];
	snprintf(p, sizeof p, "%s%s%s", E.pasta, *E.pasta ? "/" : "", nome);
	return p;
}

static FILE *arquivo(const char *nome, const char *modo) { return fopen(caminho(nome), modo); }

static void imprime(const char *fmt, ...)
{
	FILE *f = arquivo(FITA, "a");
	va_list a;
	if (!f) return;
	va_start(a, fmt);
	vfprintf(f, fmt, a);
	va_end(a);
	fputc('\n', f);
	fclose(f);
}

static void agora(int *data, int *hora)
{
	time_t t = time(0) + (E.verao ? 3600 : 0);
	struct tm *m = localtime(&t);
	*data = (m->tm_year + 1900) * 10000 + (m->tm_mon + 1) * 100 + m->tm_mday;
	*hora = m->tm_hour * 10000 + m->tm_min * 100 + m->tm_sec;
}

static int hoje(void) { int d, h; agora(&d, &h); return d; }

/* ---- text in and out ---- */

/* Reads "100,00" or plain digits, which count units of the last `impl` decimals. Returns the value
   with `dec` decimals, or -1 for empty or unparseable text. */
static money valor(const char *s, int dec, int impl)
{
	money v = 0;
	int frac = -1, nd = 0;
	if (!s) return -1;
	while (*s == ' ') s++;
	for (; *s && *s != ' '; s++) {
		if (*s == ',' && frac < 0) { frac = 0; continue; }
		if (!isdigit((unsigned char)*s) || v > 100000000000000LL) return -1;
		if (frac >= dec) continue;
		if (frac >= 0) frac++;
		v = v * 10 + (*s - '0');
		nd++;
	}
	while (*s == ' ') s++;
	if (*s || !nd) return -1;
	for (frac = frac < 0 ? impl : frac; frac < dec; frac++) v *= 10;
	return v;
}

static int inteiro(const char *s) { money v = valor(s, 0, 0); return v > 99999999 ? -1 : (int)v; }

/* dd/mm/yyyy, dd/mm/yy, ddmmyy or ddmmyyyy to yyyymmdd; 0 if not a date. */
static int data_de(const char *s)
{
	int d, m, a;
	if (!s || (sscanf(s, "%2d/%2d/%4d", &d, &m, &a) != 3 && sscanf(s, "%2d%2d%4d", &d, &m, &a) != 3)) return 0;
	if (a < 100) a += 2000;
	return d < 1 || d > 31 || m < 1 || m > 12 ? 0 : a * 10000 + m * 100 + d;
}

static int hora_de(const char *s)
{
	int h, m, x;
	if (!s || (sscanf(s, "%2d:%2d:%2d", &h, &m, &x) != 3 && sscanf(s, "%2d%2d%2d", &h, &m, &x) != 3)) return -1;
	return h > 23 || m > 59 || x > 59 ? -1 : h * 10000 + m * 100 + x;
}

/* Fills the caller's buffer at its own width, never past it. */
static void poe(char *buf, const char *txt)
{
	size_t w, n = strlen(txt);
	if (!buf) return;
	w = strlen(buf);
	if (n > w) n = w;
	memcpy(buf, txt, n);
	memset(buf + n, ' ', w - n);
}

static void num(char *buf, money v)
{
	char t[40];
	int n, w;
	if (!buf) return;
	w = strlen(buf);
	n = snprintf(t, sizeof t, "%0*lld", w, v);
	poe(buf, t + (n > w ? n - w : 0));
}

static const char *ddmmaa(int d)
{
	static char b[3][16];
	static int i;
	i = (i + 1) % 3;
	snprintf(b[i], sizeof b[i], "%02d%02d%02d", d % 100, d / 100 % 100, d / 10000 % 100);
	return b[i];
}

static void data6(char *buf, int d) { poe(buf, ddmmaa(d)); }

static char lst[8192];
static size_t nl;

static void lista(const char *fmt, ...)
{
	va_list a;
	if (nl) lst[nl++] = ',';
	va_start(a, fmt);
	nl += vsnprintf(lst + nl, sizeof lst - nl, fmt, a);
	va_end(a);
	if (nl >= sizeof lst) nl = sizeof lst - 1;
}

static const char *rs(money v)   /* an amount for the tape: 1234,56 */
{
	static char b[8][32];      /* room for the amounts of one printed line */
	static int i;
	i = (i + 1) % 8;
	snprintf(b[i], sizeof b[i], "%s%lld,%02lld", v < 0 ? "-" : "", llabs(v) / 100, llabs(v) % 100);
	return b[i];
}

static const char *dt(int d)     /* a date for the tape: dd/mm/yyyy */
{
	static char b[2][16];
	static int i;
	i = !i;
	snprintf(b[i], sizeof b[i], "%02d/%02d/%04d", d % 100, d / 100 % 100, d / 10000);
	return b[i];
}

/* Names compare with no regard to case, accents (UTF-8 Latin-1 letters) or trailing spaces. */
static void dobra(const char *s, char *o, size_t n)
{
	static const char L[] = "AAAAAAACEEEEIIIIDNOOOOOXOUUUUYPS";
	size_t k = 0;
	for (; s && *s && k + 1 < n; s++) {
		unsigned char c = *s;
		if (c == 0xC3 && (unsigned char)s[1] >= 0x80 && (unsigned char)s[1] <= 0xBF) o[k++] = L[(unsigned char)*++s & 0x1F];
		else o[k++] = toupper(c);
	}
	while (k && o[k - 1] == ' ') k--;
	o[k] = 0;
}

static int igual(const char *a, const char *b)
{
	char x[64], y[64];
	dobra(a, x, sizeof x);
	dobra(b, y, sizeof y);
	return *x && !strcmp(x, y);
}

static int forma(const char *nome)
{
	int i;
	for (i = 0; i < E.nforma; i++) if (igual(nome, E.forma[i].nome)) return i;
	return -1;
}

static int indice(const char *s) { int i = inteiro(s); return i >= 1 && i <= NTOT ? i : -1; }
static int texto_ok(const char *t, size_t max) { return t && *t && strlen(t) <= max; }

/* ---- documents ---- */

static void abre_doc(int tipo, const char *titulo)
{
	int d, h;
	agora(&d, &h);
	E.doc = tipo;
	E.fase = 0;
	E.coo++;
	E.gaveta = 0;              /* the cashier shuts the drawer before the next document */
	if (!E.mov) { E.mov = d; E.coo_dia = E.coo; }
	E.ult_data = d;
	E.ult_hora = h;
	imprime("COO:%06d %s %02d:%02d:%02d %s", E.coo, dt(d), h / 10000, h / 100 % 100, h % 100, titulo);
}

static void fecha_doc(void)
{
	E.ult_doc = E.doc;
	E.ult_doc_coo = E.coo;
	E.doc = 0;
	imprime("------------------------------------------------");
}

static struct venda *V(void) { return E.doc == NF ? &E.nf : &E.cp; }

static money soma(struct venda *v, int canceladas)
{
	money s = 0;
	int i;
	for (i = 0; i < v->n; i++) if (canceladas || !v->item[i].canc) s += v->item[i].valor;
	return s;
}

static money total(struct venda *v) { return soma(v, 0) + v->ad; }

/* An increment "A" or discount "D" of "$" amount or "%" (4 digits, 2 implied decimals) on base. */
static int acrescimo(const char *ad, const char *tipo, const char *txt, money base, money *out)
{
	money x;
	*out = 0;
	if (!ad || !*ad) return 0;
	x = valor(txt, 2, 2);
	if (x < 0 || !tipo || (strcmp(tipo, "%") && strcmp(tipo, "$"))) return -1;
	if (*tipo == '%') x = x * base / 10000;
	if (toupper((unsigned char)*ad) == 'D') { if (x && x >= base) return -1; x = -x; }
	else if (toupper((unsigned char)*ad) != 'A') return -1;
	*out = x;
	return 0;
}

static int entrada(int ind, money x)   /* a receipt on non-fiscal totalizer ind */
{
	struct venda *v = &E.nf;
	if (v->n >= NITEM) return falha(-1, 8, 0);
	v->item[v->n].ind = ind;
	v->item[v->n].canc = 0;
	v->item[v->n++].valor = x;
	E.ult_nf = ind;
	imprime("%02d %-19s %14s", ind, E.tot[ind - 1].nome, rs(x));
	return 1;
}

static int paga(int f, money x)
{
	struct venda *v = V();
	if (x <= 0) return falha(-2, 0, 1);
	if (E.fase == 2 || soma(v, 0) <= 0) return falha(-1, 4, 0);
	if (v->npag >= NPAG) return falha(-1, 8, 0);
	v->pag[v->npag].forma = f;
	v->pag[v->npag++].valor = x;
	v->pago += x;
	E.fase = v->pago >= total(v) ? 2 : 1;
	imprime("%-16s %14s", E.forma[f].nome, rs(x));
	return 1;
}

static int fecha_venda(const char *msg)
{
	struct venda *v = V();
	money t = total(v);
	int i;
	if (v->pago < t) paga(0, t - v->pago);   /* what is left unpaid is paid in Dinheiro */
	imprime("TOTAL R$ %s", rs(t));
	if (v->pago > t) imprime("TROCO R$ %s", rs(v->pago - t));
	if (E.doc == CF) {
		for (i = 0; i < E.nforma; i++) E.forma[i].ultimo = 0;
		for (i = 0; i < v->n; i++) if (!v->item[i].canc) E.aliq[v->item[i].ind].total += v->item[i].valor;
		E.venda += soma(v, 1);
		E.gt += soma(v, 1);
		if (v->ad < 0) E.desc -= v->ad; else E.acr += v->ad;
	} else {
		for (i = 0; i < v->n; i++) { E.tot[v->item[i].ind - 1].total += v->item[i].valor; E.tot[v->item[i].ind - 1].cont++; }
		E.gnf++;
	}
	for (i = 0; i < v->npag; i++) {
		E.forma[v->pag[i].forma].total += v->pag[i].valor;
		if (E.doc == CF) E.forma[v->pag[i].forma].ultimo += v->pag[i].valor;
	}
	E.forma[0].total -= v->pago - t;   /* the change leaves in Dinheiro */
	if (msg && *msg) imprime("%s", msg);
	fecha_doc();
	return 1;
}

/* Copies the tape's documents whose COO (por 0) or date (por 1) lies in [a, b] to out. */
static void segmento(FILE *out, int por, int a, int b)
{
	FILE *f = arquivo(FITA, "r");
	char l[1024];
	int dentro = 0, coo, d, m, y;
	if (!f) return;
	while (fgets(l, sizeof l, f)) {
		if (sscanf(l, "COO:%d %d/%d/%d", &coo, &d, &m, &y) == 4) {
			int k = por ? y * 10000 + m * 100 + d : coo;
			dentro = k >= a && k <= b;
		}
		if (dentro) fputs(l, out);
		if (!strncmp(l, "-----", 5)) dentro = 0;   /* a document ends at its rule */
	}
	fclose(f);
}

static int reimprime(int coo, const char *titulo)
{
	FILE *t = tmpfile(), *f;
	char l[1024];
	if (!t) return falha(-4, 0, 8);
	segmento(t, 0, coo, coo);
	rewind(t);
	imprime("%s", titulo);
	if ((f = arquivo(FITA, "a"))) {
		while (fgets(l, sizeof l, t)) fprintf(f, "| %s", l);   /* marked, so a copy is not read as a document */
		fclose(f);
	}
	fclose(t);
	return 1;
}

/* The fiscal memory's reductions whose movement date (por 1) or CRZ (por 0) lies in [a, b]. */
static void lmf(FILE *out, int por, int a, int b)
{
	int i, j;
	for (i = 0; i < E.nred; i++) {
		struct reducao *r = &E.red[i];
		int k = por ? r->mov : r->crz;
		if (k < a || k > b) continue;
		fprintf(out, "CRZ:%04d MOVIMENTO:%s Z:%s %02d:%02d COO:%06d-%06d GT:%s VENDA BRUTA:%s CANC:%s DESC:%s ACRESC:%s\n",
			r->crz, dt(r->mov), dt(r->data), r->hora / 10000, r->hora / 100 % 100, r->coo_ini, r->coo_fim,
			rs(r->gt_fim), rs(r->venda), rs(r->canc), rs(r->desc), rs(r->acr));
		for (j = 0; j < E.naliq; j++) if (r->aliq[j]) fprintf(out, "  %c%02d %s %s\n", E.aliq[j].iss ? 'S' : 'T', j + 1, rs(E.aliq[j].valor), rs(r->aliq[j]));
	}
}

static void lmf_na_fita(int por, int a, int b)
{
	FILE *f = arquivo(FITA, "a");
	if (f) { lmf(f, por, a, b); fclose(f); }
}

static int lmf_fita(int por, int a, int b, const char *titulo)
{
	if (!a || !b || a > b) PARAM;
	LIVRE;
	abre_doc(OUTRO, titulo);
	lmf_na_fita(por, a, b);
	fecha_doc();
	return fim(1);
}

/* Writes what escreve (lmf or segmento) gives for the range into the named file. */
static int grava(const char *nome, void (*escreve)(FILE *, int, int, int), int por, int a, int b)
{
	FILE *f;
	if (!texto_ok(nome, 200) || a < 0 || b < a) PARAM;
	if (!(f = arquivo(nome, "w"))) return erro(-4, 0, 8);
	escreve(f, por, a, b);
	fclose(f);
	return fim(1);
}

static long long fita_bytes(void)
{
	struct stat s;
	return stat(caminho(FITA), &s) ? 0 : (long long)s.st_size;
}

/* ---- serial port and identity ---- */

int ECF_AbrePortaSerial(void) { ini(); if (porta_aberta) return erro(-1, 0, 0); porta_aberta = 1; return fim(1); }
int ECF_FechaPortaSerial(void) { ini(); if (!porta_aberta) return erro(-1, 0, 0); porta_aberta = 0; return fim(1); }
int ECF_VerificaImpressoraLigada(void) { ini(); return fim(1); }
int ECF_VersaoDll(char *b) { ini(); poe(b, VERSAO_DLL); return fim(1); }
int ECF_VersaoFirmware(char *b) { ini(); poe(b, FIRMWARE); return fim(1); }
int ECF_VersaoFirmwareMFD(char *b) { ini(); poe(b, FIRMWARE_MFD); return fim(1); }
int ECF_NumeroSerie(char *b) { ini(); poe(b, SERIE); return fim(1); }
int ECF_NumeroSerieMFD(char *b) { ini(); poe(b, SERIE_MFD); return fim(1); }
int ECF_NumeroSerieMemoriaMFD(char *b) { ini(); poe(b, SERIE_MFD); return fim(1); }
/* Connect-C hands over an empty StringBuilder (room for 16): the one-character type goes in. */
int ECF_RetornaTipoEcf(char *b) { ini(); strcpy(b, TIPO_ECF); return fim(1); }
int ECF_RetornaPortaVelocidade(char *p, char *v) { ini(); poe(p, PORTA); poe(v, VELOCIDADE); return fim(1); }

int ECF_Registry_PathMFD(const char *pasta)
{
	struct stat s;
	ini();
	if (!texto_ok(pasta, sizeof E.pasta - 1) || stat(pasta, &s) || !S_ISDIR(s.st_mode)) PARAM;
	strcpy(E.pasta, pasta);
	return fim(1);
}

int ECF_Registry_Default(void) { ini(); E.pasta[0] = 0; return fim(1); }

/* ---- fiscal coupon ---- */

int ECF_AbreCupom(const char *cpf)
{
	ini();
	LIVRE;
	memset(&E.cp, 0, sizeof E.cp);
	abre_doc(CF, "CUPOM FISCAL");
	E.cp.ccf = ++E.ccf;
	E.cp.coo = E.coo;
	imprime("CCF:%06d OPERADOR:%s", E.ccf, E.operador);
	if (cpf && *cpf) imprime("CPF/CNPJ CONSUMIDOR: %s", cpf);
	return fim(1);
}

int ECF_AumentaDescricaoItem(const char *desc)
{
	ini();
	EXIGE(CF);
	if (E.fase) FASE;
	if (!texto_ok(desc, sizeof E.cp.desc - 1)) PARAM;
	strcpy(E.cp.desc, desc);
	return fim(1);
}

int ECF_VendeItem(const char *cod, const char *desc, const char *aliq, const char *tipo_qtd, const char *qtd,
	int casas, const char *unit, const char *tipo_desc, const char *desconto)
{
	money q, p, v, d, taxa;
	int a;
	ini();
	EXIGE(CF);
	if (E.fase) FASE;
	if (E.cp.n >= NITEM) return erro(-1, 8, 0);
	q = valor(qtd, 3, 0);
	p = valor(unit, 3, casas);
	taxa = valor(aliq, 2, 2);
	if (!texto_ok(cod, 13) || !texto_ok(desc, 200) || q <= 0 || p <= 0 || taxa < 0 || (casas != 2 && casas != 3)
		|| !tipo_qtd || (strcmp(tipo_qtd, "I") && strcmp(tipo_qtd, "F")) || (*tipo_qtd == 'I' && q % 1000)) PARAM;
	for (a = 0; a < E.naliq && E.aliq[a].valor != taxa; a++);
	if (a == E.naliq) return erro(-3, 0, 2);
	v = (q * p + (E.trunca ? 0 : 5000)) / 10000;
	if (acrescimo("D", tipo_desc, desconto, v, &d)) PARAM;
	v += d;
	E.cp.item[E.cp.n].ind = a;
	E.cp.item[E.cp.n].canc = 0;
	E.cp.item[E.cp.n++].valor = v;
	imprime("%03d %s %s", E.cp.n, cod, *E.cp.desc ? E.cp.desc : desc);
	imprime("    %s %s x %s %c%02d %14s", qtd, tipo_qtd, unit, E.aliq[a].iss ? 'S' : 'T', a + 1, rs(v));
	if (d) imprime("    desconto %14s", rs(-d));
	E.cp.desc[0] = 0;
	return fim(1);
}

static int cancela_item(int i)
{
	if (E.doc != CF) return falha(-1, E.doc ? 2 : 1, 0);
	if (E.fase) return falha(-1, 4, 0);
	if (i < 1 || i > E.cp.n) return falha(-2, 0, 1);
	if (E.cp.item[i - 1].canc) return falha(-1, 4, 0);
	E.cp.item[i - 1].canc = 1;
	E.canc += E.cp.item[i - 1].valor;
	imprime("CANCELAMENTO ITEM %03d %14s", i, rs(-E.cp.item[i - 1].valor));
	return 1;
}

int ECF_CancelaItemAnterior(void) { ini(); return fim(cancela_item(E.cp.n)); }
int ECF_CancelaItemGenerico(const char *n) { ini(); return fim(cancela_item(inteiro(n))); }

int ECF_IniciaFechamentoCupom(const char *ad, const char *tipo, const char *v)
{
	money x;
	ini();
	EXIGE(CF);
	if (E.fase || soma(&E.cp, 0) <= 0) FASE;
	if (!ad || !*ad || acrescimo(ad, tipo, v, soma(&E.cp, 0), &x)) PARAM;
	E.cp.ad = x;
	E.fase = 1;
	imprime("SUBTOTAL %14s", rs(soma(&E.cp, 0)));
	if (x) imprime("%s %14s", x < 0 ? "DESCONTO" : "ACRESCIMO", rs(x));
	return fim(1);
}

static int pagamento(const char *nome, const char *v)
{
	int f;
	ini();
	f = forma(nome);
	if (E.doc != CF && E.doc != NF) return erro(-1, E.doc ? 2 : 1, 0);
	if (f < 0) return erro(-2, 0, 4);
	return fim(paga(f, valor(v, 2, 2)));
}

int ECF_EfetuaFormaPagamento(const char *f, const char *v) { return pagamento(f, v); }
int ECF_EfetuaFormaPagamentoMFD(const char *f, const char *v, const char *parcelas, const char *descricao) { return pagamento(f, v); }

int ECF_TerminaFechamentoCupom(const char *msg)
{
	ini();
	EXIGE(CF);
	if (E.fase != 2) FASE;
	return fim(fecha_venda(msg));
}

int ECF_FechaCupom(const char *nome, const char *ad, const char *tipo, const char *vad, const char *vpago, const char *msg)
{
	money x, pago = valor(vpago, 2, 2);
	int f;
	ini();
	f = forma(nome);
	EXIGE(CF);
	if (E.fase || soma(&E.cp, 0) <= 0) FASE;
	if (f < 0) return erro(-2, 0, 4);
	if (acrescimo(ad, tipo, vad, soma(&E.cp, 0), &x) || pago < soma(&E.cp, 0) + x) PARAM;
	E.cp.ad = x;
	paga(f, pago);
	return fim(fecha_venda(msg));
}

int ECF_CancelaCupom(void)
{
	ini();
	if (E.doc == CF) {
		E.venda += soma(&E.cp, 1);
		E.gt += soma(&E.cp, 1);
		E.canc += total(&E.cp);
		E.ccanc++;
		E.cp.cancelado = 1;
		imprime("CUPOM FISCAL CANCELADO %14s", rs(total(&E.cp)));
		fecha_doc();
	} else if (E.doc == NF) {
		E.nfcanc++;
		imprime("COMPROVANTE NAO FISCAL CANCELADO");
		fecha_doc();
	} else if (!E.doc && E.ult_doc == CF && E.ult_doc_coo == E.cp.coo && !E.cp.cancelado) {
		abre_doc(OUTRO, "CUPOM FISCAL CANCELADO");
		imprime("COO DO CUPOM: %06d CCF: %06d VALOR: %s", E.cp.coo, E.cp.ccf, rs(total(&E.cp)));
		E.canc += total(&E.cp);
		E.ccanc++;
		E.cp.cancelado = 1;
		fecha_doc();
	} else return erro(-1, E.doc ? 2 : 1, 0);
	return fim(1);
}

int ECF_CupomAdicionalMFD(void)
{
	ini();
	LIVRE;
	if (!E.cp.coo || E.cp.cancelado || E.ult_doc != CF) return erro(-1, 1, 0);
	return fim(reimprime(E.cp.coo, "CUPOM ADICIONAL"));
}

/* ---- non-fiscal receipts, cash in and out ---- */

int ECF_AbreRecebimentoNaoFiscalMFD(const char *cnpj, const char *nome, const char *endereco)
{
	ini();
	LIVRE;
	memset(&E.nf, 0, sizeof E.nf);
	abre_doc(NF, "COMPROVANTE NAO FISCAL");
	if (cnpj && *cnpj) imprime("CNPJ/CPF: %s", cnpj);
	if (nome && *nome) imprime("NOME: %s", nome);
	if (endereco && *endereco) imprime("ENDERECO: %s", endereco);
	return fim(1);
}

int ECF_EfetuaRecebimentoNaoFiscalMFD(const char *ind, const char *v)
{
	money x = valor(v, 2, 2);
	int i = indice(ind);
	ini();
	EXIGE(NF);
	if (E.fase) FASE;
	if (i < 0 || x <= 0) PARAM;
	return fim(entrada(i, x));
}

int ECF_AbreRecebimentoNaoFiscal(const char *ind, const char *ad, const char *tipo, const char *vad, const char *v, const char *texto)
{
	money x = valor(v, 2, 2), a;
	int i = indice(ind);
	ini();
	LIVRE;
	if (i < 0 || x <= 0 || acrescimo(ad, tipo, vad, x, &a)) PARAM;
	memset(&E.nf, 0, sizeof E.nf);
	abre_doc(NF, "COMPROVANTE NAO FISCAL");
	entrada(i, x);
	E.nf.ad = a;
	if (a) imprime("%s %14s", a < 0 ? "DESCONTO" : "ACRESCIMO", rs(a));
	return fim(1);
}

int ECF_TotalizaRecebimentoMFD(void)
{
	ini();
	EXIGE(NF);
	if (E.fase || !E.nf.n) FASE;
	E.fase = 1;
	imprime("SUBTOTAL %14s", rs(total(&E.nf)));
	return fim(1);
}

int ECF_FechaRecebimentoNaoFiscalMFD(const char *msg)
{
	ini();
	EXIGE(NF);
	if (!E.nf.n) FASE;
	return fim(fecha_venda(msg));
}

int ECF_RecebimentoNaoFiscal(const char *ind, const char *v, const char *nome)
{
	money x = valor(v, 2, 2);
	int i = indice(ind), f;
	ini();
	f = forma(nome);
	LIVRE;
	if (i < 0 || x <= 0) PARAM;
	if (f < 0) return erro(-2, 0, 4);
	memset(&E.nf, 0, sizeof E.nf);
	abre_doc(NF, "COMPROVANTE NAO FISCAL");
	entrada(i, x);
	paga(f, x);
	return fim(fecha_venda(""));
}

static int caixa(const char *titulo, money x, int f, money *total)
{
	if (E.doc) return falha(-1, 2, 0);
	if (x <= 0) return falha(-2, 0, 1);
	if (f < 0) return falha(-2, 0, 4);
	abre_doc(OUTRO, titulo);
	imprime("%-16s %14s", E.forma[f].nome, rs(x));
	*total += x;
	E.forma[f].total += total == &E.sangria ? -x : x;
	E.gnf++;
	fecha_doc();
	return 1;
}

int ECF_Suprimento(const char *v, const char *nome) { ini(); return fim(caixa("SUPRIMENTO", valor(v, 2, 2), forma(nome), &E.suprimento)); }
int ECF_Sangria(const char *v) { ini(); return fim(caixa("SANGRIA", valor(v, 2, 2), 0, &E.sangria)); }

/* ---- management reports ---- */

static int abre_rel(int i)
{
	if (E.doc) return falha(-1, 2, 0);
	if (i < 0) return falha(-2, 0, 1);
	abre_doc(RG, "RELATORIO GERENCIAL");
	imprime("%02d %s", i, E.rel[i - 1].nome);
	E.rel_ind = i;
	E.rel[i - 1].cont++;
	E.grg++;
	return 1;
}

static int texto(const char *t, int doc1, int doc2, int abre)
{
	ini();
	if (!texto_ok(t, MAXTEXTO)) PARAM;
	if (abre && !E.doc && abre_rel(1) < 0) return fim(-1);
	if (E.doc != doc1 && E.doc != doc2) return erro(-1, E.doc ? 2 : 1, 0);
	imprime("%s", t);
	return fim(1);
}

int ECF_AbreRelatorioGerencial(void) { ini(); return fim(abre_rel(1)); }
int ECF_AbreRelatorioGerencialMFD(const char *ind) { ini(); return fim(abre_rel(indice(ind))); }
int ECF_RelatorioGerencial(const char *t) { return texto(t, RG, RG, 1); }
int ECF_RelatorioGerencialTEF(const char *t) { return texto(t, RG, RG, 1); }
int ECF_UsaRelatorioGerencialMFD(const char *t) { return texto(t, RG, RG, 0); }
int ECF_UsaRelatorioGerencialMFDTEF(const char *t) { return texto(t, RG, RG, 0); }
int ECF_EnviarTextoCNF(const char *t) { return texto(t, RG, CCD, 0); }
int ECF_UsaComprovanteNaoFiscalVinculado(const char *t) { return texto(t, CCD, CCD, 0); }
int ECF_UsaComprovanteNaoFiscalVinculadoTEF(const char *t) { return texto(t, CCD, CCD, 0); }
int ECF_FechaRelatorioGerencial(void) { ini(); EXIGE(RG); fecha_doc(); return fim(1); }

int ECF_TEF_FechaRelatorio(void)
{
	ini();
	if (E.doc != RG && E.doc != CCD) return erro(-1, E.doc ? 2 : 1, 0);
	fecha_doc();
	return fim(1);
}

/* ---- linked receipts (TEF) ---- */

/* Opens the receipt linked to the last coupon's payment in form f, for x of it (x < 0: all). */
static int abre_ccd(int f, money x, int ccf)
{
	money pago = 0;
	int i;
	if (E.doc) return falha(-1, 2, 0);
	if (!E.cp.ccf || E.cp.cancelado) return falha(-1, 1, 0);
	if (f < 0) return falha(-2, 0, 4);
	for (i = 0; i < E.cp.npag; i++) if (E.cp.pag[i].forma == f) pago += E.cp.pag[i].valor;
	if (x < 0) x = pago;
	if (ccf != E.cp.ccf || x <= 0 || x > pago) return falha(-2, 0, 1);
	abre_doc(CCD, "COMPROVANTE CREDITO OU DEBITO");
	imprime("CCF:%06d COO:%06d %s %s", E.cp.ccf, E.cp.coo, E.forma[f].nome, rs(x));
	E.cdc++;
	return 1;
}

int ECF_AbreComprovanteNaoFiscalVinculado(const char *nome, const char *v, const char *cupom)
{
	money x = valor(v, 2, 2);
	ini();
	return fim(x <= 0 ? falha(-2, 0, 1) : abre_ccd(forma(nome), x, inteiro(cupom)));
}

int ECF_FechaComprovanteNaoFiscalVinculado(void)
{
	ini();
	if (E.doc == NF) return fim(fecha_venda(""));   /* also closes a plain non-fiscal receipt */
	EXIGE(CCD);
	fecha_doc();
	return fim(1);
}

static int vinculado(const char *titulo)
{
	ini();
	LIVRE;
	if (E.ult_doc != CCD) return erro(-1, 1, 0);
	return fim(reimprime(E.ult_doc_coo, titulo));
}

int ECF_SegundaViaNaoFiscalVinculadoMFD(void) { return vinculado("SEGUNDA VIA"); }
int ECF_ReimpressaoNaoFiscalVinculadoMFD(void) { return vinculado("REIMPRESSAO"); }

int ECF_EstornoNaoFiscalVinculadoMFD(const char *cpf, const char *nome, const char *endereco)
{
	int coo;
	ini();
	LIVRE;
	if (E.ult_doc != CCD) return erro(-1, 1, 0);
	coo = E.ult_doc_coo;
	abre_doc(OUTRO, "ESTORNO DE COMPROVANTE CREDITO OU DEBITO");
	imprime("COO ESTORNADO:%06d", coo);
	if (cpf && *cpf) imprime("CPF/CNPJ: %s", cpf);
	if (nome && *nome) imprime("NOME: %s", nome);
	if (endereco && *endereco) imprime("ENDERECO: %s", endereco);
	fecha_doc();
	return fim(1);
}

int ECF_IniciaModoTEF(void) { ini(); E.tef = 1; return fim(1); }
int ECF_FinalizaModoTEF(void) { ini(); if (!E.tef) FASE; E.tef = 0; return fim(1); }

/* Prints the response file of the card operation in a receipt linked to the last coupon. */
static int resposta(const char *arq, const char *nome, money x)
{
	FILE *f = arq ? fopen(arq, "r") : 0;
	char l[1024];
	int r;
	ini();
	if (!f) return erro(-4, 0, 8);
	if ((r = abre_ccd(forma(nome), x, E.cp.ccf)) == 1) {
		while (fgets(l, sizeof l, f)) { l[strcspn(l, "\r\n")] = 0; imprime("%s", l); }
		fecha_doc();
	}
	fclose(f);
	return fim(r);
}

int ECF_TEF_ImprimirResposta(const char *arq, const char *nome, const char *travar) { return resposta(arq, nome, -1); }

int ECF_TEF_ImprimirRespostaCartao(const char *arq, const char *nome, const char *travar, const char *v)
{
	money x = valor(v, 2, 2);
	if (x > 0) return resposta(arq, nome, x);
	ini();
	PARAM;
}

int ECF_TEF_EsperarArquivo(const char *arq, const char *tempo, const char *travar)
{
	int t = inteiro(tempo) * 10;
	ini();
	if (!arq || !*arq || t < 0) PARAM;
	for (; access(arq, F_OK); t--) {
		if (t <= 0) return erro(-4, 0, 8);
		usleep(100000);
	}
	return fim(1);
}

/* ---- readings, reduction, files ---- */

int ECF_LeituraX(void)
{
	int i;
	ini();
	LIVRE;
	abre_doc(OUTRO, "LEITURA X");
	imprime("GT:%s VENDA BRUTA:%s CANC:%s DESC:%s ACRESC:%s", rs(E.gt), rs(E.venda), rs(E.canc), rs(E.desc), rs(E.acr));
	for (i = 0; i < E.naliq; i++) imprime("%c%02d %s %14s", E.aliq[i].iss ? 'S' : 'T', i + 1, rs(E.aliq[i].valor), rs(E.aliq[i].total));
	for (i = 0; i < E.nforma; i++) imprime("%-16s %14s", E.forma[i].nome, rs(E.forma[i].total));
	imprime("SANGRIA %s SUPRIMENTO %s", rs(E.sangria), rs(E.suprimento));
	fecha_doc();
	return fim(1);
}

int ECF_ImprimeConfiguracoesImpressora(void)
{
	int i;
	ini();
	LIVRE;
	abre_doc(OUTRO, "LEITURA DE PARAMETROS");
	imprime("SERIE:%s FIRMWARE:%s OPERADOR:%s", SERIE, FIRMWARE, E.operador);
	imprime("%s HORARIO DE VERAO:%s Z AUTOMATICA:%s", E.trunca ? "TRUNCAMENTO" : "ARREDONDAMENTO", E.verao ? "SIM" : "NAO", E.zauto ? "SIM" : "NAO");
	imprime("MOEDA:%s/%s", E.moeda_s, E.moeda_p);
	for (i = 0; i < E.naliq; i++) imprime("ALIQUOTA %02d %s %s", i + 1, E.aliq[i].iss ? "ISS" : "ICMS", rs(E.aliq[i].valor));
	for (i = 0; i < E.nforma; i++) imprime("FORMA %02d %s%s", i + 1, E.forma[i].nome, E.forma[i].vinc ? " (VINCULADO)" : "");
	for (i = 0; i < NTOT; i++) if (*E.tot[i].nome) imprime("NAO FISCAL %02d %s", i + 1, E.tot[i].nome);
	for (i = 0; i < NTOT; i++) if (*E.rel[i].nome) imprime("RELATORIO %02d %s", i + 1, E.rel[i].nome);
	fecha_doc();
	return fim(1);
}

int ECF_ReducaoZ(const char *data, const char *hora)
{
	struct reducao *r;
	int d, h, i;
	ini();
	r = &E.red[E.nred];
	d = data && *data ? data_de(data) : hoje();
	h = hora && *hora ? hora_de(hora) : 0;
	LIVRE;
	if (!d || h < 0) PARAM;
	if (E.nred >= NRED) return erro(-1, 8, 0);
	abre_doc(OUTRO, "REDUCAO Z");
	memset(r, 0, sizeof *r);
	r->crz = ++E.crz;
	r->coo_ini = E.coo_dia;
	r->coo_fim = E.coo;
	r->mov = E.mov;
	r->data = d;
	r->hora = h;
	r->gt_ini = E.gt_dia;
	r->gt_fim = E.gt;
	r->venda = E.venda;
	r->canc = E.canc;
	r->desc = E.desc;
	r->acr = E.acr;
	for (i = 0; i < E.naliq; i++) { r->aliq[i] = E.aliq[i].total; E.aliq[i].total = 0; }
	E.nred++;
	lmf_na_fita(0, r->crz, r->crz);
	for (i = 0; i < E.nforma; i++) E.forma[i].total = 0;
	for (i = 0; i < NTOT; i++) E.tot[i].total = 0;
	E.venda = E.canc = E.desc = E.acr = E.sangria = E.suprimento = 0;
	E.gt_dia = E.gt;
	fecha_doc();
	E.mov = 0;
	return fim(1);
}

int ECF_LeituraMemoriaFiscalData(const char *a, const char *b) { ini(); return lmf_fita(1, data_de(a), data_de(b), "LEITURA DA MEMORIA FISCAL POR DATA"); }
int ECF_LeituraMemoriaFiscalReducao(const char *a, const char *b) { ini(); return lmf_fita(0, inteiro(a), inteiro(b), "LEITURA DA MEMORIA FISCAL POR REDUCAO"); }
int ECF_LeituraMemoriaFiscalSerialData(const char *a, const char *b)
{
	ini();
	if (!data_de(a) || !data_de(b)) PARAM;
	return grava("LeituraMemoriaFiscal.txt", lmf, 1, data_de(a), data_de(b));
}

int ECF_DownloadMF(const char *arq) { ini(); return grava(arq, lmf, 0, 0, 9999); }

int ECF_DownloadMFD(const char *arq, const char *tipo, const char *a, const char *b, const char *usuario)
{
	ini();
	if (tipo && !strcmp(tipo, "0")) return grava(arq, segmento, 0, 0, 999999);
	if (tipo && !strcmp(tipo, "1")) return grava(arq, segmento, 1, data_de(a) ? data_de(a) : -1, data_de(b));
	if (tipo && !strcmp(tipo, "2")) return grava(arq, segmento, 0, inteiro(a), inteiro(b));
	PARAM;
}

/* tipo 1 and 2: fiscal memory by date and by CRZ; 5 and 6: detail tape by COO and by date. */
int ECF_CapturaDocumentos(const char *tipo, const char *a, const char *b, const char *arq, const char *usuario)
{
	int t = inteiro(tipo), por_data = t == 1 || t == 6;
	int x = por_data ? (data_de(a) ? data_de(a) : -1) : inteiro(a), y = por_data ? data_de(b) : inteiro(b);
	ini();
	if (t == 1 || t == 2) return grava(arq, lmf, t == 1, x, y);
	if (t == 5 || t == 6) return grava(arq, segmento, t == 6, x, y);
	PARAM;
}

static int mapa(void)
{
	struct reducao *r;
	ini();
	r = &E.red[E.nred ? E.nred - 1 : 0];
	LIVRE;
	if (!E.nred) return erro(-1, 4, 0);
	abre_doc(OUTRO, "MAPA RESUMO");
	lmf_na_fita(0, r->crz, r->crz);
	imprime("VENDA LIQUIDA:%s", rs(r->venda - r->canc - r->desc + r->acr));
	fecha_doc();
	return fim(1);
}

int ECF_MapaResumo(void) { return mapa(); }
int ECF_MapaResumoMFD(void) { return mapa(); }

/* Sintegra type 60: M, the master record of each reduction; A, its totals per rate. */
static int sintegra(const char *arq, int mestre, int analitico)
{
	FILE *f;
	int i, j;
	ini();
	if (!(f = arquivo(arq, "w"))) return erro(-4, 0, 8);
	for (i = 0; i < E.nred; i++) {
		struct reducao *r = &E.red[i];
		if (mestre) fprintf(f, "60M%08d%-20s%03d2D%06d%06d%06d%016lld%016lld\n", r->mov, SERIE, 1, r->coo_ini, r->coo_fim, r->crz, r->venda, r->gt_fim);
		for (j = 0; analitico && j < E.naliq; j++)
			if (r->aliq[j]) fprintf(f, "60A%08d%-20s%04d%012lld\n", r->mov, SERIE, E.aliq[j].valor, r->aliq[j]);
		if (analitico && r->canc) fprintf(f, "60A%08d%-20sCANC%012lld\n", r->mov, SERIE, r->canc);
		if (analitico && r->desc) fprintf(f, "60A%08d%-20sDESC%012lld\n", r->mov, SERIE, r->desc);
	}
	fclose(f);
	return fim(1);
}

int ECF_RegistrosTipo60(void) { return sintegra("TIPO60.TXT", 1, 1); }
int ECF_RelatorioTipo60Mestre(void) { return sintegra("TIPO60M.TXT", 1, 0); }
int ECF_RelatorioTipo60Analitico(void) { return sintegra("TIPO60A.TXT", 0, 1); }
int ECF_RelatorioTipo60AnaliticoMFD(void) { return sintegra("TIPO60A_MFD.TXT", 0, 1); }

/* ---- tables and settings ---- */

int ECF_ProgramaAliquota(const char *v, int iss)
{
	money x = valor(v, 2, 2);
	ini();
	LIVRE;
	if (x <= 0 || x >= 10000 || (iss != 0 && iss != 1)) PARAM;
	if (E.naliq >= NALIQ) return erro(-1, 8, 0);
	E.aliq[E.naliq].valor = (int)x;
	E.aliq[E.naliq].iss = iss;
	E.aliq[E.naliq++].total = 0;
	return fim(1);
}

int ECF_ProgramaFormaPagamentoMFD(const char *nome, const char *vinc)
{
	int f;
	ini();
	f = forma(nome);
	LIVRE;
	if (!texto_ok(nome, 16) || !vinc || (strcmp(vinc, "0") && strcmp(vinc, "1"))) PARAM;
	if (f < 0 && E.nforma >= NFORMA) return erro(-1, 8, 0);
	if (f < 0) { f = E.nforma++; strcpy(E.forma[f].nome, nome); }
	E.forma[f].vinc = *vinc == '1';
	return fim(1);
}

int ECF_NomeiaTotalizadorNaoSujeitoIcms(int i, const char *nome)
{
	ini();
	LIVRE;
	if (i < 1 || i > NTOT || !texto_ok(nome, 19)) PARAM;
	strcpy(E.tot[i - 1].nome, nome);
	return fim(1);
}

int ECF_NomeiaRelatorioGerencialMFD(const char *ind, const char *nome)
{
	int i = indice(ind);
	ini();
	LIVRE;
	if (i < 0 || !texto_ok(nome, MAXTEXTO)) PARAM;
	snprintf(E.rel[i - 1].nome, sizeof E.rel[i - 1].nome, "%.17s", nome);   /* the table holds 17 characters */
	return fim(1);
}

int ECF_ApagaTabelaAliquotas(void) { ini(); LIVRE; E.naliq = 0; return fim(1); }
int ECF_ApagaTabelaNomesFormasdePagamento(void) { ini(); LIVRE; E.nforma = 1; return fim(1); }

int ECF_ApagaTabelaNomesNaoFiscais(void)
{
	int i;
	ini();
	LIVRE;
	for (i = 0; i < NTOT; i++) E.tot[i].nome[0] = 0;
	return fim(1);
}

int ECF_ApagaTabelaNomesRelatoriosGerenciais(void)
{
	int i;
	ini();
	LIVRE;
	for (i = 0; i < NTOT; i++) E.rel[i].nome[0] = 0;
	return fim(1);
}

static int guarda(char *campo, size_t n, const char *v)
{
	ini();
	if (!texto_ok(v, n - 1)) PARAM;
	strcpy(campo, v);
	return fim(1);
}

int ECF_ProgramaOperador(const char *s) { return guarda(E.operador, sizeof E.operador, s); }
int ECF_ProgramaMoedaSingular(const char *s) { return guarda(E.moeda_s, sizeof E.moeda_s, s); }
int ECF_ProgramaMoedaPlural(const char *s) { return guarda(E.moeda_p, sizeof E.moeda_p, s); }
int ECF_ProgramaHorarioVerao(void) { ini(); LIVRE; E.verao = !E.verao; return fim(1); }
int ECF_ZAUTO(void) { ini(); E.zauto = 1; return fim(1); }
int ECF_ProgramaArredondamento(void) { ini(); LIVRE; E.trunca = 0; return fim(1); }
int ECF_ProgramaTruncamento(void) { ini(); LIVRE; E.trunca = 1; return fim(1); }

/* ---- drawer and cheque ---- */

int ECF_AcionaGaveta(void) { ini(); E.gaveta = 1; return fim(1); }
int ECF_VerificaEstadoGaveta(int *fechada) { ini(); *fechada = !E.gaveta; return fim(1); }

/* A layout is the digits of the fields' positions on the bank's cheque form. */
int ECF_ProgramarLeiauteCheque(const char *banco, const char *leiaute)
{
	int i, livre = -1, b = inteiro(banco);
	ini();
	if (b < 0 || strlen(banco) != 3 || !texto_ok(leiaute, 127) || strspn(leiaute, "0123456789") != strlen(leiaute)) PARAM;
	for (i = 9; i >= 0; i--) if (!*E.cheque[i].banco || !strcmp(E.cheque[i].banco, banco)) livre = i;
	if (livre < 0) return erro(-1, 8, 0);
	strcpy(E.cheque[livre].banco, banco);
	strcpy(E.cheque[livre].leiaute, leiaute);
	return fim(1);
}

int ECF_IncluiCidadeFavorecido(const char *cidade, const char *favorecido)
{
	ini();
	if (!texto_ok(cidade, 39) || !texto_ok(favorecido, 39)) PARAM;
	strcpy(E.cidade, cidade);
	strcpy(E.favorecido, favorecido);
	return fim(1);
}

int ECF_ImprimeCheque(const char *banco, const char *v, const char *favorecido, const char *cidade, const char *data, const char *msg)
{
	money x = valor(v, 2, 2);
	int i;
	ini();
	LIVRE;
	for (i = 0; i < 10 && (!banco || strcmp(E.cheque[i].banco, banco)); i++);
	if (i == 10 || x <= 0 || !data_de(data)) PARAM;
	if (E.cheque_st != 1) FASE;
	snprintf(E.ult_cheque, sizeof E.ult_cheque, "CHEQUE BANCO %s VALOR %s %s PAGUE-SE A %s %s, %s %s", banco, rs(x), E.moeda_p,
		favorecido && *favorecido ? favorecido : E.favorecido, cidade && *cidade ? cidade : E.cidade, dt(data_de(data)), msg ? msg : "");
	imprime("%s", E.ult_cheque);
	E.cheque_st = 3;           /* printed, and held for its copy */
	return fim(1);
}

int ECF_ImprimeCopiaCheque(void)
{
	ini();
	if (E.cheque_st != 3) return erro(-1, 1, 0);
	imprime("COPIA: %s", E.ult_cheque);
	E.cheque_st = 1;
	return fim(1);
}

int ECF_VerificaStatusCheque(int *st) { ini(); *st = E.cheque_st; return fim(1); }

/* ---- status ---- */

int ECF_RetornoImpressoraMFD(int *ack, int *st1, int *st2, int *st3)
{
	carrega();
	*ack = E.ack; *st1 = E.st1; *st2 = E.st2; *st3 = E.st3;
	return 1;
}

int ECF_VerificaEstadoImpressoraMFD(int *ack, int *st1, int *st2, int *st3) { return ECF_RetornoImpressoraMFD(ack, st1, st2, st3); }

/* 1 coupon open, 2 paying, 4 summer time, 8 Z done today, 16 Z pending, 32 last coupon can be
   cancelled, 64 TEF mode, 128 fiscal memory full. */
int ECF_FlagsFiscais(int *f)
{
	ini();
	*f = (E.doc == CF) | (E.doc == CF && E.fase) << 1 | E.verao << 2 | (E.nred && E.red[E.nred - 1].data == hoje()) << 3
		| (E.mov && E.mov < hoje()) << 4 | (!E.doc && E.ult_doc == CF && !E.cp.cancelado) << 5 | E.tef << 6 | (E.nred >= NRED) << 7;
	return fim(1);
}

/* 1 non-fiscal receipt open, 2 report open, 4 linked receipt open, 8 drawer open, 16 Z auto,
   32 truncation, 64 cheque held. */
int ECF_StatusEstendidoMFD(int *s)
{
	ini();
	*s = (E.doc == NF) | (E.doc == RG) << 1 | (E.doc == CCD) << 2 | E.gaveta << 3 | E.zauto << 4 | E.trunca << 5 | (E.cheque_st == 3) << 6;
	return fim(1);
}

int ECF_StatusCupomFiscal(char *b) { ini(); num(b, E.doc == CF ? E.fase + 1 : 0); return fim(1); }
int ECF_StatusRelatorioGerencial(char *b) { ini(); num(b, E.doc == RG ? E.rel_ind : 0); return fim(1); }
int ECF_VerificaZPendente(char *b) { ini(); num(b, E.mov && E.mov < hoje()); return fim(1); }

/* ---- counters, totals and dates ---- */

#define CONTADOR(nome, campo) int nome(char *b) { ini(); num(b, campo); return fim(1); }
CONTADOR(ECF_RetornaCOO, E.coo)
CONTADOR(ECF_NumeroCupom, E.coo)
CONTADOR(ECF_ContadorCupomFiscalMFD, E.ccf)
CONTADOR(ECF_NumeroCuponsCancelados, E.ccanc)
CONTADOR(ECF_NumeroOperacoesNaoFiscais, E.gnf)
CONTADOR(ECF_ContadorOperacoesNaoFiscaisCanceladasMFD, E.nfcanc)
CONTADOR(ECF_NumeroIntervencoes, E.cro)
CONTADOR(ECF_ContadorComprovantesCreditoMFD, E.cdc)
CONTADOR(ECF_ContadorRelatoriosGerenciaisMFD, E.grg)
CONTADOR(ECF_NumeroReducoes, E.crz)
CONTADOR(ECF_ReducoesRestantesMFD, NRED - E.nred)
CONTADOR(ECF_GrandeTotal, E.gt)
CONTADOR(ECF_Acrescimos, E.acr)
CONTADOR(ECF_Descontos, E.desc)
CONTADOR(ECF_Cancelamentos, E.canc)
CONTADOR(ECF_SubTotal, total(&E.cp))
CONTADOR(ECF_SubTotalComprovanteNaoFiscalMFD, total(&E.nf))
CONTADOR(ECF_UltimoItemVendido, E.cp.n)
CONTADOR(ECF_ValorPagoUltimoCupom, E.cp.pago)
CONTADOR(ECF_RetornaIndiceComprovanteNaoFiscal, E.ult_nf)
CONTADOR(ECF_GrandeTotalUltimaReducaoMFD, E.nred ? E.red[E.nred - 1].gt_fim : 0)
CONTADOR(ECF_TamanhoTotalMFD, MFD_BYTES)
CONTADOR(ECF_TotalLivreMFD, MFD_BYTES - fita_bytes())

int ECF_ContadorFitaDetalheMFD(char *b)
{
	FILE *f;
	int c, n = 0;
	ini();
	if ((f = arquivo(FITA, "r"))) { while ((c = getc(f)) != EOF) n += c == '\n'; fclose(f); }
	num(b, n);
	return fim(1);
}

int ECF_PercentualLivreMFD(char *b)
{
	char t[32];
	long long p;
	ini();
	p = (MFD_BYTES - fita_bytes()) * 10000 / MFD_BYTES;
	snprintf(t, sizeof t, "%03lld,%02lld", p / 100, p % 100);
	poe(b, t);
	return fim(1);
}

int ECF_DataMovimento(char *b) { ini(); data6(b, E.mov); return fim(1); }
int ECF_DataMovimentoUltimaReducaoMFD(char *b) { ini(); data6(b, E.nred ? E.red[E.nred - 1].mov : 0); return fim(1); }

int ECF_DataHoraReducao(char *d, char *h)
{
	ini();
	data6(d, E.nred ? E.red[E.nred - 1].data : 0);
	num(h, E.nred ? E.red[E.nred - 1].hora : 0);
	return fim(1);
}

int ECF_DataHoraUltimoDocumentoMFD(char *b)
{
	char t[24];
	ini();
	snprintf(t, sizeof t, "%s%06d", ddmmaa(E.ult_data), E.ult_hora);
	poe(b, t);
	return fim(1);
}

int ECF_InicioFimCOOsMFD(char *a, char *b) { ini(); num(a, E.mov ? E.coo_dia : E.coo); num(b, E.coo); return fim(1); }
int ECF_InicioFimGTsMFD(char *a, char *b) { ini(); num(a, E.gt_dia); num(b, E.gt); return fim(1); }

int ECF_ValorFormaPagamentoMFD(const char *nome, char *b)
{
	int f;
	ini();
	f = forma(nome);
	if (f < 0) return erro(-2, 0, 4);
	num(b, E.forma[f].total);
	return fim(1);
}

int ECF_ValorTotalizadorNaoFiscalMFD(const char *nome, char *b)
{
	int i;
	ini();
	if (igual(nome, "Sangria")) num(b, E.sangria);
	else if (igual(nome, "Suprimento")) num(b, E.suprimento);
	else {
		for (i = 0; i < NTOT && !igual(nome, E.tot[i].nome); i++);
		if (i == NTOT) PARAM;
		num(b, E.tot[i].total);
	}
	return fim(1);
}

/* A comma list of n entries, entry i formatted from slot i. */
#define LISTA(nome, n, ...) int nome(char *b) { int i; ini(); nl = 0; lst[0] = 0; for (i = 0; i < n; i++) lista(__VA_ARGS__); poe(b, lst); return fim(1); }
LISTA(ECF_RetornoAliquotas, E.naliq, "%04d", E.aliq[i].valor)

/* The lists below give every slot of the table, so that position n is index n. */
LISTA(ECF_VerificaTotalizadoresNaoFiscaisMFD, NTOT, "%-19.19s", E.tot[i].nome)
LISTA(ECF_ContadoresTotalizadoresNaoFiscaisMFD, NTOT, "%04d", E.tot[i].cont)
LISTA(ECF_VerificaRecebimentoNaoFiscalMFD, NTOT, "%-19.19s%014lld", E.tot[i].nome, E.tot[i].total)
LISTA(ECF_VerificaRelatorioGerencialMFD, NTOT, "%04d%-17.17s", E.rel[i].cont, E.rel[i].nome)
LISTA(ECF_VerificaFormasPagamentoMFD, NFORMA, "%-16.16s%014lld%014lld%d", E.forma[i].nome, E.forma[i].total, E.forma[i].ultimo, E.forma[i].vinc)
LISTA(ECF_VerificaTotalizadoresParciaisMFD, NALIQ + 3, "%014lld", i < NALIQ ? E.aliq[i].total : i == NALIQ ? E.canc : i == NALIQ + 1 ? E.desc : E.acr)

int ECF_DadosUltimaReducao(char *b)
{
	struct reducao *r;
	int i;
	ini();
	r = &E.red[E.nred ? E.nred - 1 : 0];
	if (!E.nred) { poe(b, ""); return fim(1); }
	nl = 0;
	lst[0] = 0;
	lista("%04d,%06d,%06d,%s,%s,%06d", r->crz, r->coo_ini, r->coo_fim, ddmmaa(r->mov), ddmmaa(r->data), r->hora);
	lista("%018lld,%018lld,%014lld,%014lld,%014lld,%014lld", r->gt_ini, r->gt_fim, r->venda, r->canc, r->desc, r->acr);
	for (i = 0; i < E.naliq; i++) lista("%04d%014lld", E.aliq[i].valor, r->aliq[i]);
	poe(b, lst);
	return fim(1);
}
